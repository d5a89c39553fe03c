' Writes a report of the active drawing's layers into an Excel worksheet. The report starts at the
' cell the user has selected, with a bold header row and then one row per layer in sorted name
' order. Accept_Click drives the run: it gets Excel from ExcelStart, picks columns from the
' checkboxes, and fills cells with text or small pictures saved from resources into the temp
' folder. Its Finally block turns Excel's settings back on and calls ExcelStop. The checkbox
' states are read from the registry on Load and written back on closing only when the dialog
' result is OK.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime

Public Class SecLayReportDia
    ''' <summary>
    ''' The header loop and the per-row blocks must walk the columns in the same order, with ExlOff
    ''' counting columns to the right of the selected cell. Adding a column means adding both a
    ''' header entry in ExlCol1 and a row block at the matching position.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click
        ' The transaction spans the whole run so that the layer and linetype records opened with
        ' GetObject belong to it. Because the Catch block does not rethrow, it is still committed
        ' and the form still closes after an error.
        Using trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ExlApp As Object = Nothing
            Try
                ExlApp = ExcelStart()
                ' The top-left cell of the current selection anchors the report. Headers go in
                ' ExlRow and layers go in ExlRow + 1 onward, starting at column ExlCol.
                Dim ExlRow As Integer = ExlApp.Selection.Row
                Dim ExlCol As Integer = ExlApp.Selection.Column
                ' Calculation, screen updating, interactivity and alerts are changed only for the
                ' duration of the run, and the Finally block sets them back.
                ExlApp.Calculation = -4135
                ExlApp.ScreenUpdating = False
                ExlApp.Interactive = False
                ExlApp.DisplayAlerts = False
                ' ExlOff starts at 0 for the header row and is reset to 0 for every layer row.
                Dim ExlOff As Integer
                ' The AddXrf checkbox is passed straight through as LayerList's second argument,
                ' so it decides which layer names the report covers.
                Dim ExlList As List(Of String) = LayerList(ActDbs(), AddXrf.Checked)
                ' Keys are the header texts and values are the column widths, which are applied
                ' only when SizCol is checked. Headers come out in the order the entries are
                ' enumerated, which the row blocks mirror. For example, with only IncOnn and
                ' IncCol checked, the headers are Name, On, * and Color at offsets 0 to 3.
                Dim ExlCol1 As New Dictionary(Of String, Integer)
                If IncSta.Checked Then ExlCol1.Add("Status", 5)
                ExlCol1.Add("Name", 32)
                If IncOnn.Checked Then ExlCol1.Add("On", 3)
                If IncFrz.Checked Then ExlCol1.Add("Freeze", 6)
                If IncLok.Checked Then ExlCol1.Add("Lock", 4)
                If IncCol.Checked Then
                    ' Color takes two columns: a coloured swatch under "*" and the colour's
                    ' display name.
                    ExlCol1.Add("*", 2)
                    ExlCol1.Add("Color", 8)
                End If
                If IncLtp.Checked Then ExlCol1.Add("Linetype", 16)
                If IncLwt.Checked Then ExlCol1.Add("Lineweight", 10)
                If IncTrn.Checked Then ExlCol1.Add("Transparency", 12)
                If IncPls.Checked Then ExlCol1.Add("PlotStyle", 10)
                If IncPlt.Checked Then ExlCol1.Add("Plot", 4)
                If IncDes.Checked Then ExlCol1.Add("Description", 30)
                For Each ExlWid As KeyValuePair(Of String, Integer) In ExlCol1
                    ' Each header cell is activated and then formatted through ActiveCell.
                    ' NumberFormat "@" makes Excel store the value as text instead of
                    ' reinterpreting it.
                    ExlApp.Cells(ExlRow, ExlCol + ExlOff).Activate
                    ExlApp.ActiveCell.WrapText = False
                    ExlApp.ActiveCell.HorizontalAlignment = -4108
                    ExlApp.ActiveCell.NumberFormat = "@"
                    ExlApp.ActiveCell.Value = ExlWid.Key
                    If SizCol.Checked Then ExlApp.ActiveCell.ColumnWidth = ExlWid.Value
                    ExlApp.ActiveCell.Font.Bold = True
                    ExlOff += 1
                Next
                ' AddPicture needs file paths, so the embedded bitmaps are saved into the temp
                ' folder. This happens only when UseBmp is checked, and the files are deleted
                ' after the row loop.
                Dim BmpTmp As String = My.Computer.FileSystem.SpecialDirectories.Temp
                Dim BmpUse As String = BmpTmp + "\layuse.bmp"
                Dim BmpUNu As String = BmpTmp + "\layunu.bmp"
                Dim BmpFrz As String = BmpTmp + "\layfrz.bmp"
                Dim BmpLoc As String = BmpTmp + "\layloc.bmp"
                Dim BmpNop As String = BmpTmp + "\laynop.bmp"
                Dim BmpOff As String = BmpTmp + "\layoff.bmp"
                Dim BmpOne As String = BmpTmp + "\layone.bmp"
                Dim BmpPlt As String = BmpTmp + "\layplt.bmp"
                Dim BmpThW As String = BmpTmp + "\laythw.bmp"
                Dim BmpUNl As String = BmpTmp + "\layunl.bmp"
                If UseBmp.Checked Then
                    My.Resources._LayUse.Save(BmpUse)
                    My.Resources._LayUnu.Save(BmpUNu)
                    My.Resources._LayFrz.Save(BmpFrz)
                    My.Resources._LayLoc.Save(BmpLoc)
                    My.Resources._LayNop.Save(BmpNop)
                    My.Resources._LayOff.Save(BmpOff)
                    My.Resources._LayOne.Save(BmpOne)
                    My.Resources._LayPlt.Save(BmpPlt)
                    My.Resources._LayThw.Save(BmpThW)
                    My.Resources._LayUnl.Save(BmpUNl)
                End If

                ' Cnt is the row offset below the header. It starts at 1 for the first layer and
                ' ends the loop one past the last layer row.
                Dim Cnt As Integer = 1
                ExlList.Sort()
                Dim LayTbl As LayerTable = ActDbs.LayerTableId.GetObject(OpenMode.ForRead)
                ' Usage data must be generated before LayRec.IsUsed is read for the Status column.
                LayTbl.GenerateUsageData()
                ' The progress display is sized to the layer count, bumped once per layer and
                ' stopped after the loop.
                ProgressInit(ActEdt, "Processing: ", ExlList.Count)
                For Index As Integer = 0 To ExlList.Count - 1
                    Dim ExlLay As String = ExlList.Item(Index)
                    ' The name comes from LayerList, and the layer table is indexed by that name
                    ' to get the record's id.
                    Dim LayId As ObjectId = LayTbl.Item(ExlLay)
                    Dim LayRec As LayerTableRecord = LayId.GetObject(OpenMode.ForRead)
                    Dim LtpRec As LinetypeTableRecord = LayRec.LinetypeObjectId.GetObject(OpenMode.ForRead)
                    ExlOff = 0
                    If IncSta.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        If Not UseBmp.Checked Then
                            ExlApp.ActiveCell.HorizontalAlignment = -4108
                            ExlApp.ActiveCell.NumberFormat = "@"
                            ExlApp.ActiveCell.Value = IIf(LayRec.IsUsed, "Y", "N")
                        Else
                            ' The picture is centred horizontally on the cell and sits 2 points
                            ' below its top edge, scaled to 0.75 of its pixel size. For example, a
                            ' cell at Left 100 and Width 40 gives x = 100 + 20 - 8 = 112, with the
                            ' picture drawn at 12 by 6.75.
                            Dim BmpFil As String = IIf(LayRec.IsUsed, BmpUse, BmpUNu)
                            Dim BmpW As Short = 16
                            Dim BmpH As Short = 9
                            ExlApp.ActiveSheet.Shapes.AddPicture(BmpFil, False, True, ExlApp.ActiveCell.Left + ExlApp.ActiveCell.Width / 2 - BmpW / 2, ExlApp.ActiveCell.Top + 2, BmpW * 0.75, BmpH * 0.75)
                        End If
                        ExlOff += 1
                    End If

                    ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                    ExlApp.ActiveCell.HorizontalAlignment = -4131
                    ExlApp.ActiveCell.NumberFormat = "@"
                    ExlApp.ActiveCell.Value = LayRec.Name
                    ExlOff += 1

                    If IncOnn.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        If Not UseBmp.Checked Then
                            ExlApp.ActiveCell.HorizontalAlignment = -4108
                            ExlApp.ActiveCell.NumberFormat = "@"
                            ' The On column inverts IsOff, so "Y" means the layer is on.
                            ExlApp.ActiveCell.Value = IIf(LayRec.IsOff, "N", "Y")
                        Else
                            Dim BmpFil As String = IIf(LayRec.IsOff, BmpOff, BmpOne)
                            Dim BmpW As Short = 9
                            Dim BmpH As Short = 14
                            ' Here the horizontal offset is BmpW / 3 rather than half the width.
                            ' With BmpW 9, the picture starts 3 points left of the cell's centre.
                            ExlApp.ActiveSheet.Shapes.AddPicture(BmpFil, False, True, ExlApp.ActiveCell.Left + ExlApp.ActiveCell.Width / 2 - BmpW / 3, ExlApp.ActiveCell.Top + 2, BmpW * 0.75, BmpH * 0.75)
                        End If
                        ExlOff += 1
                    End If

                    If IncFrz.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        If Not UseBmp.Checked Then
                            ExlApp.ActiveCell.HorizontalAlignment = -4108
                            ExlApp.ActiveCell.NumberFormat = "@"
                            ExlApp.ActiveCell.Value = IIf(LayRec.IsFrozen, "Y", "N")
                        Else
                            Dim BmpFil As String = IIf(LayRec.IsFrozen, BmpFrz, BmpThW)
                            Dim BmpW As Short = 13
                            Dim BmpH As Short = 13
                            ExlApp.ActiveSheet.Shapes.AddPicture(BmpFil, False, True, ExlApp.ActiveCell.Left + ExlApp.ActiveCell.Width / 2 - BmpW / 2, ExlApp.ActiveCell.Top + 2, BmpW * 0.75, BmpH * 0.75)
                        End If
                        ExlOff += 1
                    End If

                    If IncLok.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        If Not UseBmp.Checked Then
                            ExlApp.ActiveCell.HorizontalAlignment = -4108
                            ExlApp.ActiveCell.NumberFormat = "@"
                            ExlApp.ActiveCell.Value = IIf(LayRec.IsLocked, "Y", "N")
                        Else
                            Dim BmpFil As String = IIf(LayRec.IsLocked, BmpLoc, BmpUNl)
                            Dim BmpW As Short = 14
                            Dim BmpH As Short = 14
                            ExlApp.ActiveSheet.Shapes.AddPicture(BmpFil, False, True, ExlApp.ActiveCell.Left + ExlApp.ActiveCell.Width / 2 - BmpW / 3, ExlApp.ActiveCell.Top + 2, BmpW * 0.75, BmpH * 0.75)
                        End If
                        ExlOff += 1
                    End If

                    If IncCol.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4108
                        ExlApp.ActiveCell.NumberFormat = "@"
                        ' The character "n" is shown in Wingdings as the swatch, and its font
                        ' colour comes from ACI2RGB applied to the layer's colour index.
                        ExlApp.ActiveCell.Value = "n"
                        ExlApp.ActiveCell.Font.Name = "Wingdings"
                        ExlApp.ActiveCell.Font.Color = ACI2RGB(LayRec.Color.ColorIndex)
                        ExlOff += 1

                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4131
                        ExlApp.ActiveCell.NumberFormat = "@"
                        ExlApp.ActiveCell.Value = LayRec.Color.ColorNameForDisplay
                        ExlOff += 1
                    End If

                    If IncLtp.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4131
                        ExlApp.ActiveCell.NumberFormat = "@"
                        ExlApp.ActiveCell.Value = LtpRec.Name
                        ExlOff += 1
                    End If

                    If IncLwt.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4131
                        ExlApp.ActiveCell.NumberFormat = "@"
                        ' The layer's lineweight goes through WeightToString with the arguments -1
                        ' and True.
                        ExlApp.ActiveCell.Value = WeightToString(LayRec.LineWeight, -1, True)
                        ExlOff += 1
                    End If

                    If IncTrn.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4152
                        ExlApp.ActiveCell.NumberFormat = "@"
                        If LayRec.Transparency.IsByAlpha Then
                            ' Alpha is converted to a transparency percentage. Alpha 255 gives 0,
                            ' alpha 0 gives 100, and alpha 128 gives 100 - 50.2 = 49.8, which CInt
                            ' rounds to 50. Any transparency that is not by alpha is written as 0.
                            ExlApp.ActiveCell.Value = CInt(100 - LayRec.Transparency.Alpha / 255 * 100)
                        Else
                            ExlApp.ActiveCell.Value = 0
                        End If
                        ExlOff += 1
                    End If

                    If IncPls.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4131
                        ExlApp.ActiveCell.NumberFormat = "@"
                        ExlApp.ActiveCell.Value = LayRec.PlotStyleName
                        ExlOff += 1
                    End If

                    If IncPlt.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        If Not UseBmp.Checked Then
                            ExlApp.ActiveCell.HorizontalAlignment = -4108
                            ExlApp.ActiveCell.NumberFormat = "@"
                            ExlApp.ActiveCell.Value = IIf(LayRec.IsPlottable, "Y", "N")
                        Else
                            Dim BmpFil As String = IIf(LayRec.IsPlottable, BmpPlt, BmpNop)
                            Dim BmpW As Short = 13
                            Dim BmpH As Short = 14
                            ExlApp.ActiveSheet.Shapes.AddPicture(BmpFil, False, True, ExlApp.ActiveCell.Left + ExlApp.ActiveCell.Width / 2 - BmpW / 3, ExlApp.ActiveCell.Top + 2, BmpW * 0.75, BmpH * 0.75)
                        End If
                        ExlOff += 1
                    End If

                    If IncDes.Checked Then
                        ExlApp.Cells(ExlRow + Cnt, ExlCol + ExlOff).Activate
                        ExlApp.ActiveCell.HorizontalAlignment = -4131
                        ExlApp.ActiveCell.NumberFormat = "@"
                        ExlApp.ActiveCell.Value = LayRec.Description
                        ExlOff += 1
                    End If

                    Cnt += 1

                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                ' Once the loop ends, the cell in column 1 of the row just below the last layer
                ' row is activated. Column 1 is used here, not ExlCol.
                ExlApp.Cells(ExlRow + Cnt, 1).Activate
                If UseBmp.Checked Then
                    ' The temp bitmaps are deleted only on this path, once all the pictures have
                    ' been placed.
                    IO.File.Delete(BmpUse)
                    IO.File.Delete(BmpUNu)
                    IO.File.Delete(BmpFrz)
                    IO.File.Delete(BmpLoc)
                    IO.File.Delete(BmpNop)
                    IO.File.Delete(BmpOff)
                    IO.File.Delete(BmpOne)
                    IO.File.Delete(BmpPlt)
                    IO.File.Delete(BmpThW)
                    IO.File.Delete(BmpUNl)
                End If
            Catch ex As System.Exception
                ' The full exception text is echoed to the editor and not rethrown, so Finally,
                ' Commit and Close still run.
                EchoString(ActEdt, ex.ToString, True)
            Finally
                ' Excel is handed back to the user as it was, also after an error.
                If ExlApp IsNot Nothing Then
                    ExlApp.DisplayAlerts = True
                    ExlApp.Interactive = True
                    ExlApp.Calculation = -4105
                    ExlApp.ScreenUpdating = True
                End If
                ' The COM reference obtained in ExcelStart is handed to ReleaseObject.
                ExcelStop(ExlApp)
            End Try
            ' The transaction is committed only after Excel has been released, and the run opens
            ' records only for reading.
            trans.Commit()
            Me.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Closing without an OK dialog result makes FormClosing skip saving the checkbox states.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each checkbox is stored under a value name equal to its control name. These names must match
    ''' the ones MainForm_Load reads, or the saved choices are lost.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK Then
            GenRegistry.RegPutValue("BELSARO", "LayReport", "SizCol", SizCol.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "AddXrf", AddXrf.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "UseBmp", UseBmp.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncSta", IncSta.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncOnn", IncOnn.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncFrz", IncFrz.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncLok", IncLok.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncCol", IncCol.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncLtp", IncLtp.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncLwt", IncLwt.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncTrn", IncTrn.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncPls", IncPls.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncPlt", IncPlt.Checked)
            GenRegistry.RegPutValue("BELSARO", "LayReport", "IncDes", IncDes.Checked)
        End If
    End Sub

    ''' <summary>
    ''' The second argument of each RegGetValue call is the default when nothing is stored. SizCol,
    ''' IncOnn, IncFrz, IncCol, IncLtp and IncDes default to checked, and the other checkboxes
    ''' default to unchecked.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        SizCol.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "SizCol", True)
        AddXrf.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "AddXrf", False)
        UseBmp.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "UseBmp", False)
        IncSta.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncSta", False)
        IncOnn.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncOnn", True)
        IncFrz.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncFrz", True)
        IncLok.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncLok", False)
        IncCol.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncCol", True)
        IncLtp.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncLtp", True)
        IncLwt.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncLwt", False)
        IncTrn.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncTrn", False)
        IncPls.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncPls", False)
        IncPlt.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncPlt", False)
        IncDes.Checked = GenRegistry.RegGetValue("BELSARO", "LayReport", "IncDes", True)
        ' The layer count is taken inside its own short transaction, with True passed as
        ' LayerList's second argument.
        Dim LayCnt As Integer = 0
        Using trans As Transaction = ActDbs.TransactionManager.StartTransaction
            LayCnt = LayerList(ActDbs, True).Count
            trans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Rectangle.Contains requires the whole window to lie inside one screen's working area. A
    ''' window that straddles two screens, or lies off every screen, is centred on its parent.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Dim ScrTst As Boolean = False
            For Each Scr As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
                If Scr.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    ScrTst = True
                    Exit For
                End If
            Next
            If Not ScrTst Then Me.CenterToParent()
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ' The dialog's help page is opened through ShowHelp.
        ShowHelp(ActEdt, "_LayerReport.htm")
    End Sub

    ''' <summary>
    ''' ExcelStart first attaches to a running Excel instance and uses its active sheet and
    ''' selection as they are. If GetActiveObject throws, a new instance is created, made visible
    ''' and given a new workbook, so that there is a selection for Accept_Click to anchor to.
    ''' </summary>
    Private Function ExcelStart() As Object
        Dim ExcelApp As Object = Nothing
        Try
            ExcelApp = GenMarshal.GetActiveObject("Excel.Application")
        Catch ex As System.Exception
            ExcelApp = GenMarshal.CreateNewObject("Excel.Application")
            ExcelApp.Application.Visible = True
            ExcelApp.Workbooks.Add()
        End Try
        Return ExcelApp
    End Function

    ''' <summary>
    ''' ExcelStop passes the reference to GenMarshal.ReleaseObject. It is called from Accept_Click's
    ''' Finally block, so it runs after errors as well.
    ''' </summary>
    Private Sub ExcelStop(ByVal RelObj As Object)
        GenMarshal.ReleaseObject(RelObj)
    End Sub
End Class
