' Places block inserts into the active drawing from a selection in a running Excel instance.
' DisplayInfo copies the selected cells into WrkArr, taking row 0 as headers, and fills each combo
' with those headers as "[header]" entries, preselecting some by keyword. Accept_Click then goes
' through the data rows: each field takes either the typed value or, when its text is a bracketed
' header, that row's cell from the matching column. BlkLst and LayLst are filled on load and are
' shared by both steps, so Load must run before DisplayInfo.
#Region "Imports"
Imports System.Drawing
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Collections.Generic

#End Region

Public Class SecBlokPlace

#Region "Class Data"

    ''' <summary>
    ''' Cell display text from the Excel selection, indexed (row, column) from zero. Row 0 holds the
    ''' column headers and later rows hold data.
    ''' </summary>
    Dim WrkArr(,) As String
    ''' <summary>
    ''' Block names read from the drawing on load. A row is placed only if its block name is in this
    ''' list.
    ''' </summary>
    Dim BlkLst As New List(Of String)
    Dim LayLst As New List(Of String)

#End Region

#Region "Subroutines"

    ''' <summary>
    ''' Each row gets its own copy of the typed defaults. Each field whose text has the form
    ''' "[header]" is then replaced by that row's cell from the matching column. All inserts go into
    ''' one transaction that is committed after the loop, and then the dialog closes.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click

        'confirm data in array and exit dialog if wrkarray empty
        If WrkArr Is Nothing OrElse WrkArr.GetUpperBound(0) <= 0 Then
            Exit Sub

        End If

        'get bounds of work array
        Dim HorBnd As Integer = UBound(WrkArr, 1)
        Dim VerBnd As Integer = UBound(WrkArr, 2)

        'import Lines
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            For MovVer = 1 To HorBnd
                'set initial values as defaults
                Dim TxtBlk As String = BlkNam.Text
                Dim TxtHor As Double = ToDouble(BlkHor.Text)
                Dim TxtVer As Double = ToDouble(BlkVer.Text)
                Dim TxtElv As Double = ToDouble(BlkElv.Text)
                Dim TxtScl As Double = ToDouble(BlkScl.Text)
                Dim TxtRot As Double = ToRadians(ToDouble(BlkRot.Text))
                Dim TxtLay As String = BlkLay.Text
                Dim TxtCol As Integer = String2Index(BlkCol.Text)

                ' Example: with BlkNam.Text "[TYPE]" and a header "TYPE" in column 3, the block
                ' name comes from WrkArr(row, 3). If no header matches, the bracketed text stays
                ' and fails the BlkLst check below.
                If BlkNam.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkNam.Text Then
                            TxtBlk = WrkArr(MovVer, MovHor)
                            Exit For
                        End If
                    Next
                End If

                'check insert name for zero length string and insert only if there is
                If TxtBlk = "" Then
                    GoTo SkpRow
                Else
                    If BlkLst.Contains(TxtBlk) Then
                    Else
                        GoTo SkpRow
                    End If

                End If

                'check X coord
                If BlkHor.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkHor.Text Then
                            ' An empty cell in the X, Y or Z column skips the whole row. Empty
                            ' scale, rotation, layer or color cells are still converted.
                            If WrkArr(MovVer, MovHor) = "" Then
                                GoTo SkpRow
                            End If
                            TxtHor = ToDouble(WrkArr(MovVer, MovHor))
                            Exit For
                        End If
                    Next
                End If

                'check Y coord
                If BlkVer.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkVer.Text Then
                            If WrkArr(MovVer, MovHor) = "" Then
                                GoTo SkpRow
                            End If
                            TxtVer = ToDouble(WrkArr(MovVer, MovHor))
                            Exit For
                        End If
                    Next
                End If

                'check Z coord
                If BlkElv.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkElv.Text Then
                            If WrkArr(MovVer, MovHor) = "" Then
                                GoTo SkpRow
                            End If
                            TxtElv = ToDouble(WrkArr(MovVer, MovHor))
                            Exit For
                        End If
                    Next
                End If

                'check Scale
                If BlkScl.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkScl.Text Then
                            TxtScl = ToDouble(WrkArr(MovVer, MovHor))
                            Exit For
                        End If
                    Next
                End If

                'check Rotation
                If BlkRot.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkRot.Text Then
                            ' Rotation is read from the sheet in degrees and converted to radians,
                            ' the same as the typed default.
                            TxtRot = ToRadians(ToDouble(WrkArr(MovVer, MovHor)))
                            Exit For
                        End If
                    Next
                End If

                'check layer
                If BlkLay.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkLay.Text Then
                            TxtLay = WrkArr(MovVer, MovHor)
                            Exit For
                        End If
                    Next
                End If

                'check color
                If BlkCol.Text.StartsWith("[") Then
                    For MovHor = 0 To VerBnd
                        If "[" & WrkArr(0, MovHor) & "]" = BlkCol.Text Then
                            TxtCol = String2Index(WrkArr(MovVer, MovHor))
                            Exit For
                        End If
                    Next
                End If

                '-------------------------------------
                Dim AttLst As List(Of String) = BlockAttrTags(ActDbs, TxtBlk)

                Dim AttDic As New Dictionary(Of String, String)
                For Each AttTag In AttLst
                    For MovHor = 0 To VerBnd
                        If WrkArr(0, MovHor).ToUpper = AttTag.ToUpper Then
                            Dim AttVal = WrkArr(MovVer, MovHor)
                            AttDic.Add(AttTag, AttVal)
                            Exit For
                        End If
                    Next
                Next

                '-------------------------------------
                Dim InsPnt As New Point3d(TxtHor, TxtVer, TxtElv)
                ' The block record is opened for write inside the outer transaction, which must
                ' still be open when AddInsert runs.
                Dim InsBlkRec As BlockTableRecord = BlockRecByName(ActDbs, TxtBlk, OpenMode.ForWrite)
                Dim InsEnt As Entity = AddInsert(ActSpc, InsBlkRec, InsPnt, TxtScl, TxtRot, AttDic)

                ' Layer and color are set after the insert is created. TxtLay may be a
                ' header-mapped cell value or the typed layer.
                InsEnt.Layer = TxtLay
                InsEnt.ColorIndex = TxtCol
' Target of the GoTo jumps that skip a row without creating an insert.
SkpRow:
            Next

            Trans.Commit()
        End Using

        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Reads the current Excel selection into WrkArr, then rebuilds every combo. The combos are
    ''' rebuilt even when reading from Excel failed, in which case they show data from any earlier
    ''' read.
    ''' </summary>
    Private Sub DisplayInfo()
        Try
            'Obtain a reference to the running instance of Excel.
            Dim MovExc As Object = GetActiveObject("Excel.Application")
            Dim ObjSht As Object = Nothing
            Dim ObjSel As Object = Nothing

            'ensure cursor property is a waiting cursor
            Me.Cursor = Cursors.WaitCursor

            'ensure excel version is supported
            If Int(Val(MovExc.Version)) >= 9 Then

                'obtain active sheet and selection
                ObjSht = MovExc.ActiveSheet
                ObjSel = MovExc.Selection

                'update sheet and file information
                SprFil.Text = MovExc.ActiveWorkbook.FullName
                SprSht.Text = MovExc.ActiveWorkbook.ActiveSheet.Name
                SprRow.Text = ObjSel.Rows.Count
                SprCol.Text = ObjSel.Columns.Count
                DoEvents()

                'test for entire sheet selected
                If (SprRow.Text = "65536" Or SprRow.Text = "1048576") And (SprCol.Text = "256" Or SprCol.Text = "16384") Then
                    Me.Cursor = Cursors.Default
                    MsgBox("Notice: Entire sheet is selected!  Select only the portion" & vbCrLf & "of the sheet containing data you wish to process," & vbCrLf & "then choose the checkmark button to try again.")

                Else
                    'configure work Array to size of current selection
                    Dim HorBnd As Integer = ObjSel.Rows.Count
                    Dim VerBnd As Integer = ObjSel.Columns.Count
                    ' ReDim replaces any earlier array, so a refresh discards the previous data.
                    ' For example, a selection of 5 rows by 4 columns gives WrkArr(4, 3).
                    ReDim WrkArr(HorBnd - 1, VerBnd - 1)

                    'migrate data from selection to dataset
                    For MovHor As Integer = 0 To HorBnd - 1
                        For MovVer As Integer = 0 To VerBnd - 1
                            ' Excel ranges are indexed from 1, so each cell is offset by one from
                            ' the zero-based array.
                            Dim ObjRng As Object = ObjSel(MovHor + 1, MovVer + 1)
                            WrkArr(MovHor, MovVer) = ObjRng.Text

                        Next
                    Next

                    'release excel references
                    ReleaseObject(MovExc)

                    'return cursor to default from waiting
                    Me.Cursor = Cursors.Default
                    DoEvents()
                End If

            Else
                'undo change in cursor
                Me.Cursor = Cursors.Default
                MsgBox("Microsoft Excel Version is not supported" & vbCrLf & "This application requires Excel 2000 or higher.", MsgBoxStyle.Critical)

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Microsoft Excel file does not appear to be running." & vbCrLf & "Launch Excel and open a spreadsheet file.  Then" & vbCrLf & "return to AutoCAD and choose the 'Check' button" & vbCrLf & "in the upper left corner of the dialog.", MsgBoxStyle.Exclamation)
        End Try

        'configure dialog for current block
        BlkNam.Items.Clear()
        BlkHor.Items.Clear()
        BlkVer.Items.Clear()
        BlkElv.Items.Clear()
        BlkScl.Items.Clear()
        BlkRot.Items.Clear()
        BlkLay.Items.Clear()
        BlkCol.Items.Clear()

        ' Block and layer combos list drawing names first, then the bracketed headers that follow.
        ' Color defaults to BYLAYER.
        BlkNam.Items.AddRange(BlkLst.ToArray)
        BlkNam.SelectedIndex = 0
        BlkLay.Items.AddRange(LayLst.ToArray)
        BlkLay.SelectedIndex = 0
        BlkCol.Text = "BYLAYER"

        If WrkArr Is Nothing Then

        Else
            Dim tmpLst As New List(Of String)

            ' Headers come from row 0 only, one per selected column.
            For MovVer As Integer = 0 To UBound(WrkArr, 2)
                tmpLst.Add(WrkArr(0, MovVer))
            Next

            If tmpLst Is Nothing Then

            Else
                For Each TmpVal In tmpLst
                    BlkNam.Items.Add("[" & TmpVal & "]")
                    BlkHor.Items.Add("[" & TmpVal & "]")
                    ' Keyword matching picks likely columns. Because the loop goes on after a
                    ' match, a later header that also matches replaces an earlier one. Example: a
                    ' header "Easting" contains "EAST", so BlkHor shows "[Easting]".
                    If TmpVal.ToUpper.StartsWith("XCO") Or TmpVal.ToUpper.Contains("EAST") Then
                        BlkHor.Text = "[" & TmpVal & "]"
                    End If

                    BlkVer.Items.Add("[" & TmpVal & "]")
                    If TmpVal.ToUpper.StartsWith("YCO") Or TmpVal.ToUpper.Contains("NORTH") Then
                        BlkVer.Text = "[" & TmpVal & "]"
                    End If

                    BlkElv.Items.Add("[" & TmpVal & "]")
                    If TmpVal.ToUpper.StartsWith("ZCO") Or TmpVal.ToUpper.Contains("ELEV") Then
                        BlkElv.Text = "[" & TmpVal & "]"
                    End If

                    BlkScl.Items.Add("[" & TmpVal & "]")
                    If TmpVal.ToUpper.Contains("SCALE") Then
                        BlkScl.Text = "[" & TmpVal & "]"
                    End If

                    BlkRot.Items.Add("[" & TmpVal & "]")
                    If TmpVal.ToUpper.Contains("ROTAT") Then
                        BlkRot.Text = "[" & TmpVal & "]"
                    End If

                    BlkLay.Items.Add("[" & TmpVal & "]")
                    If TmpVal.ToUpper.Contains("LAYER") Then
                        BlkLay.Text = "[" & TmpVal & "]"
                    End If

                    BlkCol.Items.Add("[" & TmpVal & "]")
                    If TmpVal.ToUpper.Contains("COLOR") Then
                        BlkCol.Text = "[" & TmpVal & "]"
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' With KeyPreview set on load, Escape closes the dialog even when a child control has focus.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Loads the block and layer names inside a transaction that is never committed, because
    ''' nothing is changed. Closes the dialog at once if the drawing has no blocks.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        'set form theme
        If DarkTheme(ActEdt) Then
            SetDark(Me, AppSupport.AppUseBlu)
        End If

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            BlkLst = BlockList(ActDbs, False, False)
            LayLst = LayerList(ActDbs, False)

        End Using

        If Me.BlkLst.Count = 0 Then
            MsgBox("No Blocks Found!", MsgBoxStyle.ApplicationModal)
            Me.Close()
        End If

        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Excel is read only once the form is visible, so the wait cursor and any message box appear
    ''' over the dialog.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        DisplayInfo()

    End Sub

    ''' <summary>
    ''' Each time the form is shown, it is recentered on its parent unless its whole rectangle lies
    ''' inside the working area of a single screen, for example when it would span two monitors or
    ''' sit off screen.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then
            Dim ShoRes As Boolean = False
            For Each sc As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
                If sc.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    ShoRes = True
                    Exit For
                End If
            Next

            If Not ShoRes Then
                Me.CenterToParent()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lets the user change the Excel selection and read it again without reopening the dialog.
    ''' </summary>
    Private Sub RefLnk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefLnk.Click
        DisplayInfo()

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, "SecBlockPlace")

    End Sub

#End Region

End Class 'SecBlokPlace
