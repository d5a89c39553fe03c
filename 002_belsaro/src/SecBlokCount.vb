' Counts inserted block references in a drawing and writes the results to Excel. The user picks
' INSERT entities with ObjSel, which fills OidLst and the BlkLst name list. The selection handler
' then keeps a live tally of inserts for the chosen names. Accept finds or starts Excel, warns
' before overwriting filled cells and writes one two-cell row per selected name, starting at the
' active cell. OidLst is shared by these handlers, so counting only works after a successful
' selection.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Class SecBlokCount
    ''' <summary>
    ''' Holds the object ids from the last successful selection; it is replaced on each new
    ''' selection and read by both counting routines.
    ''' </summary>
    Private OidLst As List(Of ObjectId)

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim ExlApp = ExcelStart()
        ' Val reads the leading number of the version string, so "16.0" gives 16 and passes the
        ' check.
        Select Case Int(Val(ExlApp.Version))
            Case Is >= 9
                Dim ExlSel = ExlApp.Selection
                Dim Row As Integer = ExlSel.Row
                Dim Col As Integer = ExlSel.Column
                Dim res As Boolean = True
                ' The last argument is the zero-based index of the last row, so three selected
                ' names check three rows of two cells.
                If CheckOverwrite(ExlApp, Row, Col, BlkLst.SelectedItems.Count - 1) Then
                    If MsgBox("Running this command will overwrite current Excel!", MsgBoxStyle.OkCancel, "BELSARO") = MsgBoxResult.Ok Then
                        res = True
                    Else
                        res = False
                    End If
                End If
                If res Then
                    Using TRX = ActDbs().TransactionManager.StartTransaction
                        Dim Num As Integer = 0
                        For Each item As String In BlkLst.SelectedItems
                            Dim Cnt As Integer = 0
                            ' Each name scans the whole id list, comparing without regard to case;
                            ' names starting with "*" are never counted, and ObjSel never lists
                            ' them either.
                            For Each Oid As ObjectId In OidLst
                                Dim BrfBlk = DirectCast(Oid.GetObject(OpenMode.ForRead), BlockReference)
                                If BrfBlk.Name.StartsWith("*") = False Then
                                    If BrfBlk.Name.ToUpper = item.ToUpper Then
                                        Cnt += 1
                                    End If
                                End If
                            Next
                            Dim Nam As String
                            Dim Rep As String
                            ' With NamCnt checked the name goes in the left cell and the count in
                            ' the right; otherwise the order is swapped. For example, "DOOR" with
                            ' 4 inserts at B3 gives B3 "DOOR", C3 "4".
                            If NamCnt.Checked = True Then
                                Nam = item
                                Rep = Cnt.ToString
                            Else
                                Nam = Cnt.ToString
                                Rep = item
                            End If
                            ExlApp.Cells(Row + Num, Col).Activate()
                            ExlApp.ActiveCell.Value = Nam
                            ExlApp.Cells(Row + Num, Col + 1).Activate()
                            ExlApp.ActiveCell.Value = Rep
                            Num += 1
                        Next
                        If BlkLst.SelectedItems.Count > 0 Then
                            Dim TrgRng = ExlApp.Range(ExlApp.Cells(Row, Col), ExlApp.Cells(Row + BlkLst.SelectedItems.Count - 1, Col + 1))
                            AutoFitWithMinWidth(TrgRng)
                        End If
                        ' Both CheckOverwrite and the writing loop move the active cell, so the
                        ' start cell is reactivated to leave Excel where the user began.
                        ExlApp.Cells(Row, Col).Activate()
                        ' The objects were only opened for read, so committing just ends the
                        ' transaction.
                        TRX.Commit()
                    End Using
                End If
            Case Else
                MsgBox("Microsoft Excel Version Not Supported" & vbCrLf & "This application requires Excel 2000 or higher.", MsgBoxStyle.Critical)
        End Select
        AppActivate(ExlApp.Caption)
        ReleaseObject(ExlApp)
        ActEdt.EchoString("XL2CADTBC command finished", True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Attaches to a running Excel instance or, if that fails, creates a visible one with a new
    ''' workbook. The final check makes sure a workbook exists, because Accept reads the
    ''' application's Selection.
    ''' </summary>
    Private Function ExcelStart() As Object
        Dim ExlApp As Object = Nothing
        Try
            ExlApp = GetActiveObject("Excel.Application")
        Catch ex As Exception
            ExlApp = CreateNewObject("Excel.Application")
            ExlApp.Application.Visible = True
            ExlApp.Workbooks.Add()
        End Try
        If ExlApp.Workbooks.Count = 0 Then ExlApp.Workbooks.Add()
        Return ExlApp
    End Function

    ''' <summary>
    ''' Visits every cell of a block two columns wide and length + 1 rows tall, starting at Row,
    ''' Col, and returns True if any cell holds a formula or a value. A length of -1 skips the loops
    ''' and returns False. Each visit activates the cell, which moves Excel's selection.
    ''' </summary>
    Private Function CheckOverwrite(ByRef ExlApp As Object, Row As Integer, Col As Integer, length As Integer) As Boolean
        Dim ExlTgl As Boolean = False
        For i As Integer = 0 To length
            For LpC As Integer = 0 To 1
                ExlApp.Cells(Row + i, Col + LpC).Activate()
                If Not (ExlApp.ActiveCell.Formula = Nothing And ExlApp.ActiveCell.Value = Nothing) Then
                    ExlTgl = True
                End If
            Next
        Next
        Return ExlTgl
    End Function

    ''' <summary>
    ''' Columns that autofit narrower than minWidth, 8.1 by default, are widened back to it.
    ''' </summary>
    Public Sub AutoFitWithMinWidth(ByVal rng As Object, Optional ByVal minWidth As Double = 8.1)
        Dim col As Object

        For Each col In rng.Columns
            ' Autofit each column first
            col.AutoFit()
            ' Now check if the width is less than the minimum, and set if necessary
            If col.ColumnWidth < minWidth Then
                col.ColumnWidth = minWidth
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts how many references in OidLst use any of the selected names. Here the match is
    ''' case-sensitive, through List.Contains. The label then shows the counts, for example "(2)
    ''' Blocks" and "(7) Inserts".
    ''' </summary>
    Private Sub BlkLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BlkLst.SelectedIndexChanged
        If OidLst.Count > 0 Then
            Dim Cnt As Integer = 0
            Dim NamLst As New List(Of String)
            For Each item As String In BlkLst.SelectedItems
                NamLst.Add(item)
            Next
            Using TRX = ActDbs().TransactionManager.StartTransaction
                For Each Oid As ObjectId In OidLst
                    Dim BrfBlk = DirectCast(Oid.GetObject(OpenMode.ForRead), BlockReference)
                    If BrfBlk.Name.StartsWith("*") = False Then
                        If NamLst.Contains(BrfBlk.Name) Then
                            Cnt += 1
                        End If
                    End If
                Next
                TRX.Commit()
            End Using
            Me.CntLbl.Text = "Selected:" & vbCrLf & "(" & Format(NamLst.Count, "") & ") Blocks" & vbCrLf & "(" & Cnt.ToString & ") Inserts"
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Accept stays disabled until a selection yields at least one block name. KeyPreview lets the
    ''' form's KeyDown handler see Escape before the focused control does.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If ActEdt.DarkTheme Then SetDark(Me, AppUseBlu)
        ObjRes.Text = ""
        Accept.Enabled = False
        Me.KeyPreview = True
        Me.Cancel.Focus()
    End Sub

    ''' <summary>
    ''' If the form's rectangle does not fit fully inside any screen's working area, it is centred
    ''' on its parent so it cannot open off screen.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            Dim LocTgl As Boolean = False
            For Each sc As Screen In Screen.AllScreens
                If sc.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    LocTgl = True
                    Exit For
                End If
            Next
            If Not LocTgl Then Me.CenterToParent()
        End If
    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click
        Dim TypVal As New List(Of TypedValue)
        ' DXF group code 0 is the entity type, so only block references can be selected.
        TypVal.Add(New TypedValue(0, "INSERT"))
        Dim SelFlt As New SelectionFilter(TypVal.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFlt)
        If SelRes.Status = PromptStatus.OK Then
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            Me.ObjRes.Text = "(" & OidLst.Count.ToString & ") Objects Selected"
            Using TRX = ActDbs().TransactionManager.StartTransaction
                For Each Oid As ObjectId In OidLst
                    Dim BrfBlk = DirectCast(Oid.GetObject(OpenMode.ForRead), BlockReference)
                    If BrfBlk.Name.StartsWith("*") = False Then
                        ' Names are added only once and are never cleared, so names from earlier
                        ' selections stay in the list while OidLst holds only the newest ids.
                        If Not BlkLst.Items.Contains(BrfBlk.Name) Then
                            BlkLst.Items.Add(BrfBlk.Name)
                        End If
                    End If
                Next
                TRX.Commit()
            End Using
        End If
        If BlkLst.Items.Count > 0 Then
            ' Selecting every name raises SelectedIndexChanged, which updates the insert tally for
            ' the new selection.
            SelAll_Click(Nothing, Nothing)
            Accept.Enabled = True
        End If
    End Sub

    Private Sub OrdSrt_Click(sender As Object, e As EventArgs) Handles OrdSrt.Click
        ' Turning Sorted on sorts the items once; turning it off again keeps that order but lets
        ' later moves place items freely.
        BlkLst.Sorted = True
        BlkLst.Sorted = False
    End Sub

    Private Sub MovUpp_Click(sender As Object, e As EventArgs) Handles MovUpp.Click
        If BlkLst.SelectedIndex > 0 Then
            ' A copy of the item above is placed after the selected one, then the original is
            ' removed. For A,B,C with B selected, this gives A,B,A,C and then B,A,C.
            BlkLst.Items.Insert(BlkLst.SelectedIndex + 1, BlkLst.Items(BlkLst.SelectedIndex - 1))
            BlkLst.Items.RemoveAt(BlkLst.SelectedIndex - 1)
        End If
    End Sub

    Private Sub MovDwn_Click(sender As Object, e As EventArgs) Handles MovDwn.Click
        If BlkLst.SelectedIndex > -1 Then
            If BlkLst.SelectedIndex < BlkLst.Items.Count - 1 Then
                ' Swaps the selected item with the one after it by inserting a copy of the next
                ' item before the selection and removing the original copy.
                BlkLst.Items.Insert(BlkLst.SelectedIndex, BlkLst.Items(BlkLst.SelectedIndex + 1))
                BlkLst.Items.RemoveAt(BlkLst.SelectedIndex + 1)
            End If
        End If
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For i As Integer = 0 To BlkLst.Items.Count - 1
            BlkLst.SetSelected(i, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For i As Integer = 0 To BlkLst.Items.Count - 1
            BlkLst.SetSelected(i, False)
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp("SecBlockCount")
    End Sub

End Class
