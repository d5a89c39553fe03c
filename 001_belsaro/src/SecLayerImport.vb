' Builds or updates drawing layers from a block of cells selected in a running Excel workbook,
' with the first selected row treated as column headers. DisplayInfo runs on Shown and on the
' refresh link. It copies the selection's displayed text into WrkArr and fills every property
' combo box with the bracketed header names, pre-selecting them by keyword. Accept_Click then
' walks the data rows inside one transaction. For each property it either uses the combo's literal
' text or, when the text is "[Header]", that row's cell under the matching header. Accept does
' nothing until DisplayInfo has filled WrkArr; Option Strict Off is what lets the late-bound Excel
' calls compile.
Option Strict Off
Option Explicit On

Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Public Class SecLayerImport

    ''' <summary>
    ''' Grid of cell text indexed (row, column); row 0 holds headers and later rows hold layer data.
    ''' It stays Nothing until a selection larger than one cell has been read, and each successful
    ''' read replaces it.
    ''' </summary>
    Dim WrkArr(,) As String

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        Dim Tmp As String = ""
        If WrkArr Is Nothing Then Exit Sub
        Dim TotRows As Integer = UBound(WrkArr) + 1
        Dim TotCols As Integer = UBound(WrkArr, 2) + 1
        Dim I As Integer

        ' At least two rows are required, a header row plus one data row; a header-only selection
        ' does nothing and the form stays open.
        If UBound(WrkArr) > 0 Then
            SupExtEditor.ProgressInit(ActEdt, "Processing:", TotRows)
            Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ODCId As ObjectId = ActDbs.LayerTableId
                Dim ODCobj As LayerTable = ODCId.GetObject(OpenMode.ForWrite)
                Dim RowLoop As Integer
                Dim LayNamTmp As String
                ' Starts at 1 so the header row is never turned into a layer.
                For RowLoop = 1 To TotRows - 1
                    LayNamTmp = LayNam.Text
                    If LayNam.Text.StartsWith("[") Then
                        For ii As Short = 0 To TotCols - 1
                            ' A column is chosen by wrapping its header in brackets and comparing
                            ' with the combo text, so "[Layer Name]" selects the column headed
                            ' "Layer Name". The comparison is case-sensitive and the first
                            ' matching column wins.
                            If "[" & WrkArr(0, ii) & "]" = LayNam.Text Then
                                LayNamTmp = WrkArr(RowLoop, ii)
                                Exit For
                            End If
                        Next
                    End If
                    ' Rows whose resolved name fails IsValid are skipped entirely, but the
                    ' progress bar is still bumped for them below.
                    If IsValid(LayNamTmp) Then
                        Dim MyLayerId As ObjectId = LayerAdd(ActDbs, LayNamTmp, -1)
                        Dim MyLayer As LayerTableRecord = MyLayerId.GetObject(OpenMode.ForWrite)
                        ' The comparison is case-sensitive, so a returned record named "Wall"
                        ' against a requested "WALL" takes the two-step rename below.
                        If Not MyLayer.Name.Equals(LayNamTmp) Then
                            MyLayer.Name = DateTimeKey(Nothing) ' You can not rename a layer to any existing layer name
                            MyLayer.Name = LayNamTmp ' Forces case of existing layers to the user desired case
                        End If
                        ' With no mapped column this is the fixed combo text, which DisplayInfo
                        ' defaults to "ON"; the result feeds IsOff inverted.
                        Tmp = LayOnn.Text.ToUpper
                        If LayOnn.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayOnn.Text Then
                                    Tmp = WrkArr(RowLoop, I)
                                    Exit For
                                End If
                            Next
                        End If
                        MyLayer.IsOff = Not ToBoolean(Tmp)
                        Tmp = LayFrz.Text
                        If LayFrz.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayFrz.Text Then
                                    Tmp = WrkArr(RowLoop, I)
                                    Exit For
                                End If
                            Next
                        End If
                        ' Any exception raised while freezing is swallowed, so the remaining
                        ' properties of the row are still applied.
                        Try
                            MyLayer.IsFrozen = ToBoolean(Tmp)
                        Catch ex As System.Exception
                        End Try
                        Tmp = LayLok.Text
                        If LayLok.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayLok.Text Then
                                    Tmp = WrkArr(RowLoop, I)
                                    Exit For
                                End If
                            Next
                        End If
                        MyLayer.IsLocked = ToBoolean(Tmp)
                        ' For a mapped color column, a header match with an empty cell does not
                        ' end the search, so a later column with the same header can still supply
                        ' the value.
                        If LayCol.Text.StartsWith("[") Then
                            Tmp = ""
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayCol.Text Then
                                    If Not WrkArr(RowLoop, I) = "" Then
                                        Tmp = WrkArr(RowLoop, I)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            Tmp = LayCol.Text
                        End If
                        If IsValid(Tmp) Then
                            If Not Tmp.Contains(",") Then
                                Dim ColVal As Integer = 0
                                ' Named colors map to ACI indexes 1–7, and a numeric string such
                                ' as "30" becomes index 30. Any other text leaves ColVal at 0,
                                ' which is still assigned.
                                Select Case Tmp.ToUpper
                                    Case "RED" : ColVal = 1
                                    Case "YELLOW" : ColVal = 2
                                    Case "GREEN" : ColVal = 3
                                    Case "CYAN" : ColVal = 4
                                    Case "BLUE" : ColVal = 5
                                    Case "MAGENTA" : ColVal = 6
                                    Case "WHITE" : ColVal = 7
                                    Case Else
                                        If IsNumeric(Tmp) Then ColVal = ToInteger(Tmp)
                                End Select
                                MyLayer.Color = Color.FromColorIndex(ColorMethod.ByAci, ColVal)
                            Else
                                ' Convert stream to RGB and assign
                                Dim clrValues As List(Of String) = New List(Of String)(Tmp.Split(","))
                                ' Only a three-part value such as "255,128,0" becomes an RGB
                                ' color; "1,2" or four parts leave the layer's color unchanged. A
                                ' part that is not a number from 0 to 255 makes CType throw.
                                If clrValues.Count = 3 Then
                                    Dim Red As Byte = CType(clrValues(0), Byte)
                                    Dim Green As Byte = CType(clrValues(1), Byte)
                                    Dim Blue As Byte = CType(clrValues(2), Byte)
                                    MyLayer.Color = Color.FromRgb(Red, Green, Blue)
                                End If
                            End If
                        End If
                        Tmp = LayLtp.Text
                        ' Stops at the first header match; an empty cell leaves Tmp as the combo
                        ' text rather than reading further.
                        If LayLtp.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayLtp.Text Then
                                    If WrkArr(RowLoop, I) = "" Then Exit For
                                    Tmp = WrkArr(RowLoop, I)
                                    Exit For
                                End If
                            Next
                        End If
                        ' LtypeAdd receives the resolved linetype text and returns the ObjectId
                        ' assigned to the layer.
                        MyLayer.LinetypeObjectId = LtypeAdd(ActDbs, Tmp)
                        Tmp = LayLwt.Text
                        If LayLwt.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayLwt.Text Then
                                    If WrkArr(RowLoop, I) = "" Then Exit For
                                    Tmp = WrkArr(RowLoop, I)
                                    Exit For
                                End If
                            Next
                        End If
                        ' WeightIndex turns the resolved text, for example the default "Default",
                        ' into the LineWeight value.
                        MyLayer.LineWeight = WeightIndex(Tmp)
                        ' LayPst is enabled only when PSTYLEMODE was 0 at load, meaning the
                        ' drawing uses named plot styles.
                        If LayPst.Enabled Then
                            Tmp = LayPst.Text
                            If LayPst.Text.StartsWith("[") Then
                                For I = 0 To TotCols - 1
                                    If "[" & WrkArr(0, I) & "]" = LayPst.Text Then
                                        If Not WrkArr(RowLoop, I) = "" Then
                                            Tmp = WrkArr(RowLoop, I)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If IsValid(Tmp) Then
                                ' A plot style is assigned only in named plot style mode and only
                                ' if the name already exists in the plot style dictionary; unknown
                                ' names are ignored.
                                If ActDbs.PlotStyleMode = False Then
                                    ODCId = ActDbs.PlotStyleNameDictionaryId
                                    Dim PSODC As DictionaryWithDefaultDictionary = ODCId.GetObject(OpenMode.ForRead)
                                    If PSODC.Contains(Tmp) Then
                                        MyLayer.PlotStyleNameId = PSODC.GetAt(Tmp)
                                    End If
                                End If
                            End If
                        End If
                        ' With a blank combo the transparency defaults to "0", and a mapped column
                        ' with a blank cell also gives "0", so those layers end up opaque.
                        Tmp = IIf(IsValid(LayTrn.Text), LayTrn.Text, "0")
                        If LayTrn.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayTrn.Text Then
                                    If IsValid(WrkArr(RowLoop, I)) Then
                                        Tmp = WrkArr(RowLoop, I)
                                    Else
                                        Tmp = "0"
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        If IsValid(Tmp) Then
                            ' Converts a percentage to an alpha byte. For "40": (1 - 0.4) * 255 =
                            ' 153; "0" gives 255 (opaque) and "100" gives 0. A value below 0 or
                            ' above 100 falls outside the byte range, and CByte throws.
                            Dim Trans As Byte = CByte((1.0 - ToSingle(Tmp) / 100.0F) * 255)
                            MyLayer.Transparency = New Transparency(Trans)
                        End If
                        ' Plotting defaults to "Y" unless a column is mapped. The combo's own text
                        ' is never used as a literal value here.
                        Tmp = "Y"
                        If LayPlt.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayPlt.Text Then
                                    Tmp = WrkArr(RowLoop, I)
                                    Exit For
                                End If
                            Next
                        End If
                        ' The check matches only the exact upper-case name "DEFPOINTS"; a row
                        ' named "Defpoints" still has IsPlottable assigned.
                        If Not LayNamTmp.Equals("DEFPOINTS") Then MyLayer.IsPlottable = ToBoolean(Tmp)
                        ' A mapped description column whose header is not found leaves the
                        ' existing description untouched, while a literal text, even empty, always
                        ' overwrites it.
                        If LayDes.Text.StartsWith("[") Then
                            For I = 0 To TotCols - 1
                                If "[" & WrkArr(0, I) & "]" = LayDes.Text Then
                                    If Not WrkArr(RowLoop, I) = "" Then
                                        MyLayer.Description = WrkArr(RowLoop, I)
                                    Else
                                        MyLayer.Description = ""
                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            MyLayer.Description = LayDes.Text
                        End If
                    End If
                    SupExtEditor.ProgressBump(ActEdt)
                Next
                ' Commits once for all rows. An exception in any row leaves the Using block
                ' without a commit, the transaction is aborted, and no row's changes are kept.
                tr.Commit()
            End Using
            SupExtEditor.ProgressStop(ActEdt)
            ' The form closes only after a successful commit.
            Call Close()
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Call Close()
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        ' PSTYLEMODE 0 is named plot style mode, the only mode in which Accept applies plot style
        ' names.
        LayPst.Enabled = IIf(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("PSTYLEMODE") = 0, True, False)
        LblPst.Enabled = LayPst.Enabled
        ' KeyPreview lets the form see Escape before the focused control does, so MainForm_KeyDown
        ' can close the dialog from any field.
        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        DisplayInfo()
    End Sub

    Private Sub MainForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Dim OnScreen As Boolean = False
            ' The form counts as on-screen only if its whole rectangle fits inside a single
            ' monitor's working area. A window straddling two monitors or partly off-screen is
            ' recentred on its parent.
            For Each Dsp As Screen In Screen.AllScreens
                If Dsp.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    OnScreen = True
                    Exit For
                End If
            Next
            If OnScreen = False Then
                Call CenterToParent()
            End If
        End If
    End Sub

    Private Sub RefLnk_Click(sender As Object, e As EventArgs) Handles RefLnk.Click
        DisplayInfo()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(ActEdt, "SecLayerImport")
    End Sub

    ''' <summary>
    ''' Reads the active Excel selection and fills the combo boxes. When Excel is missing, too old,
    ''' or the selection is rejected, WrkArr keeps its previous contents, and the combos are rebuilt
    ''' from that earlier data if any exists.
    ''' </summary>
    Private Sub DisplayInfo()
        If Process.GetProcessesByName("EXCEL").Length > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' Lets the wait cursor repaint before the slow late-bound calls to Excel.
            DoEvents()
            Dim excelObj As Object = GetActiveObject("Excel.Application")
            ' Val reads the leading number of the version string, so "16.0" gives 16; version 9
            ' and later are accepted.
            If Int(Val(excelObj.Version)) >= 9 Then
                Dim excelSheet = excelObj.ActiveSheet()
                Dim excelSelect = excelObj.Selection()
                ProcFile.Text = excelObj.ActiveWorkbook.FullName
                ProcSheet.Text = excelObj.ActiveWorkbook.ActiveSheet.Name
                TotRows.Text = excelSelect.Rows.Count
                TotCols.Text = excelSelect.Columns.Count
                ' These are the full-sheet sizes of the older 65536 × 256 grid and the current
                ' 1048576 × 16384 grid, compared as text.
                If (TotRows.Text = "65536" And TotCols.Text = "256") Or (TotRows.Text = "1048576" And TotCols.Text = "16384") Then
                    MsgBox("Notice: Entire sheet is selected!  Select only the portion" & vbCrLf & _
                        "of the sheet containing data you wish to process," & vbCrLf & _
                        "then choose the checkmark button to try again.")
                ElseIf TotRows.Text = "1" And TotCols.Text = "1" Then
                    MsgBox("Notice: Only one cell is selected!  Select all of the rows" & vbCrLf & _
                        "of the sheet containing data you wish to process," & vbCrLf & _
                        "then choose the checkmark button to try again.")
                Else
                    Dim TotRows As Integer = excelSelect.Rows.Count
                    Dim TotCols As Integer = excelSelect.Columns.Count
                    ' Sized exactly to the selection, so row 0 is whatever row was selected first
                    ' and is taken as the header row.
                    ReDim WrkArr(0 To TotRows - 1, 0 To TotCols - 1)
                    ProgressInit(ActEdt, "Evaluating:", TotRows)
                    For I As Integer = 0 To TotRows - 1
                        For J As Integer = 0 To TotCols - 1
                            ' Excel ranges are 1-based, so array cell (0,0) reads selection cell
                            ' (1,1).
                            Dim ActSel = excelSelect(I + 1, J + 1)
                            ' Text is the cell's displayed text, so formatted values arrive as
                            ' shown; for example, a cell displayed as "40%" is stored as "40%".
                            WrkArr(I, J) = ActSel.Text
                        Next
                        ProgressBump(ActEdt)
                    Next
                    ' The Excel reference is released only on this successful path.
                    ReleaseObject(excelObj)
                    ProgressStop(ActEdt)
                End If
            Else
                MsgBox("Microsoft Excel Version is not supported" & vbCrLf & _
                        "This application requires Excel 2000 or higher.", vbCritical)
            End If
            Me.Cursor = Cursors.Default
            DoEvents()
        Else
            MsgBox("Microsoft Excel file does not appear to be running." & vbCrLf & _
                    "Launch Excel and open a spreadsheet file.  Then" & vbCrLf & _
                    "return to AutoCAD and choose the 'Check' button" & vbCrLf & _
                    "in the upper left corner of the dialog.", vbExclamation)
        End If
        If Not WrkArr Is Nothing Then
            LayNam.Items.Clear()
            LayOnn.Items.Clear()
            LayFrz.Items.Clear()
            LayLok.Items.Clear()
            LayCol.Items.Clear()
            LayLtp.Items.Clear()
            LayLwt.Items.Clear()
            LayPst.Items.Clear()
            LayTrn.Items.Clear()
            LayPlt.Items.Clear()
            LayDes.Items.Clear()
            Dim ColColl As New List(Of String)
            ' Column names come only from row 0 of WrkArr.
            For I As Integer = 0 To UBound(WrkArr, 2)
                ColColl.Add(WrkArr(0, I))
            Next
            If Not ColColl Is Nothing Then
                For Each ColLtr As String In ColColl
                    LayNam.Items.Add("[" & ColLtr & "]")
                    ' Each header is tested against every keyword in turn, and later columns
                    ' overwrite earlier picks, so the last matching header wins for each combo.
                    If ColLtr.ToUpper.Contains("NAME") Then LayNam.Text = "[" & ColLtr & "]"
                    LayOnn.Items.Add("[" & ColLtr & "]")
                    ' "DESCRIPTION" contains "ON", so description headers are excluded here to
                    ' keep them from being chosen as the on/off column.
                    If ColLtr.ToUpper.Contains("ON") And Not ColLtr.ToUpper.StartsWith("DESC") Then LayOnn.Text = "[" & ColLtr & "]"
                    LayFrz.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("FREEZE") Then LayFrz.Text = "[" & ColLtr & "]"
                    LayLok.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("LOCK") Then LayLok.Text = "[" & ColLtr & "]"
                    LayCol.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("COLOR") Then LayCol.Text = "[" & ColLtr & "]"
                    LayLtp.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("TYPE") Then LayLtp.Text = "[" & ColLtr & "]"
                    LayLwt.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("WEIGHT") Then LayLwt.Text = "[" & ColLtr & "]"
                    LayPst.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("PLOTSTYLE") Then LayPst.Text = "[" & ColLtr & "]"
                    LayTrn.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.StartsWith("TRANS") Then LayTrn.Text = "[" & ColLtr & "]"
                    LayPlt.Items.Add("[" & ColLtr & "]")
                    ' An exact match is required, so a "PlotStyle" header is not taken as the plot
                    ' on/off column.
                    If ColLtr.ToUpper = "PLOT" Then LayPlt.Text = "[" & ColLtr & "]"
                    LayDes.Items.Add("[" & ColLtr & "]")
                    If ColLtr.ToUpper.Contains("DESC") Then LayDes.Text = "[" & ColLtr & "]"
                Next
            End If
            ' Fallback literals are used when no header matched, so Accept still has usable on,
            ' linetype and lineweight values.
            LayOnn.Text = IIf(LayOnn.Text = "", "ON", LayOnn.Text)
            LayLtp.Text = IIf(LayLtp.Text = "", "Continuous", LayLtp.Text)
            LayLwt.Text = IIf(LayLwt.Text = "", "Default", LayLwt.Text)
        End If
    End Sub
End Class
