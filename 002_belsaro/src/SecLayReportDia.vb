' Exports the active drawing's layers to Excel as a report: a header row, then one row per layer,
' starting at the cell currently selected in Excel, with columns chosen by the dialog's check
' boxes. Accept_Click gets Excel through ExcelStart, reads each layer inside an AutoCAD
' transaction and writes its cells, then restores Excel's settings and passes the reference to
' ExcelStop. State columns (used, on, frozen, locked, plottable) are written either as Y/N text or
' as small bitmaps saved to the temp folder and embedded over the cells. The check box choices are
' loaded from the registry when the form loads and saved back when it closes with OK.
Imports Autodesk.AutoCAD.DatabaseServices

Public Class SecLayReportDia

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' The GetObject calls below open objects through this transaction. It is committed after
        ' the Try block, even when an error was caught and echoed there.
        Using CadTra As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AppXls As Object = Nothing
            Try

                'modell excel
                AppXls = ExcelStart()
                ' The report is anchored at the current Excel selection: headers go on that row
                ' from that column rightwards, and layer rows follow below.
                Dim ExcRow As Integer = AppXls.Selection.Row
                Dim ExcCol As Integer = AppXls.Selection.Column
                ' Calculation, screen updating, interactivity and alerts are switched off so the
                ' many single-cell writes run quickly. Finally turns them back on, so an error
                ' part way through still leaves Excel usable.
                AppXls.Calculation = -4135
                AppXls.ScreenUpdating = False
                AppXls.Interactive = False
                AppXls.DisplayAlerts = False
                Dim ExcCiw As Integer
                Dim CadLyl As List(Of String)
                ' The AddXrf check box is passed straight to LayerList as its second argument.
                ' Load calls LayerList with True.
                CadLyl = LayerList(ActDbs, AddXrf.Checked)
                ' Keys are the header texts and values are the column widths used when SizCol is
                ' checked. The loop further down writes the data cells in this same order, so
                ' adding or moving a column means changing both places.
                Dim CadHds As New Dictionary(Of String, Integer) 'oszlopfejlécek

                If IncSta.Checked Then CadHds.Add("Status", 5)
                CadHds.Add("Name", 32)
                If IncOnn.Checked Then CadHds.Add("On", 3)
                If IncFrz.Checked Then CadHds.Add("Freeze", 6)
                If IncLok.Checked Then CadHds.Add("Lock", 4)
                ' The color option adds two columns: a swatch column headed "*" and a color-name
                ' column.
                If IncCol.Checked Then CadHds.Add("*", 2)
                If IncCol.Checked Then CadHds.Add("Color", 8)
                If IncLtp.Checked Then CadHds.Add("Linetype", 16)
                If IncLwt.Checked Then CadHds.Add("Lineweight", 10)
                If IncTrn.Checked Then CadHds.Add("Transparency", 12)
                If IncPls.Checked Then CadHds.Add("PlotStyle", 10)
                If IncPlt.Checked Then CadHds.Add("Plot", 4)
                If IncDes.Checked Then CadHds.Add("Description", 30)
                ' ExcCiw starts at 0 and counts columns written. For example, with Status, Name
                ' and On selected, the headers land at ExcCol, ExcCol+1 and ExcCol+2.
                For Each CadHdr As KeyValuePair(Of String, Integer) In CadHds
                    AppXls.Cells(ExcRow, ExcCol + ExcCiw).Activate
                    AppXls.ActiveCell.WrapText = False
                    AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                    AppXls.ActiveCell.NumberFormat = "@"
                    AppXls.ActiveCell.Value = CadHdr.Key
                    ' Widths are only applied when SizCol is checked; otherwise existing column
                    ' widths stay as they are.
                    If SizCol.Checked Then AppXls.ActiveCell.ColumnWidth = CadHdr.Value
                    AppXls.ActiveCell.Font.Bold = True
                    ExcCiw += 1
                Next

                'directory ahol a bitmap-ek vannak
                Dim ExcFld As String = My.Computer.FileSystem.SpecialDirectories.Temp 'könyvtár
                ' Fixed file names in the user's temp folder. AddPicture below needs a file path,
                ' so the embedded resources must first be written to disk.
                Dim ExcUsd As String = IO.Path.Combine(ExcFld, "layuse.bmp")
                Dim ExcUnd As String = IO.Path.Combine(ExcFld, "layunu.bmp")
                Dim ExcFzd As String = IO.Path.Combine(ExcFld, "layfrz.bmp")
                Dim ExcLkd As String = IO.Path.Combine(ExcFld, "layloc.bmp")
                Dim ExcNpd As String = IO.Path.Combine(ExcFld, "laynop.bmp")
                Dim ExcOfd As String = IO.Path.Combine(ExcFld, "layoff.bmp")
                Dim ExcOnd As String = IO.Path.Combine(ExcFld, "layone.bmp")
                Dim ExcPld As String = IO.Path.Combine(ExcFld, "layplt.bmp")
                Dim ExcThd As String = IO.Path.Combine(ExcFld, "laythw.bmp")
                Dim ExcUld As String = IO.Path.Combine(ExcFld, "layunl.bmp")

                'állapottáblás háttérkép képzése
                If UseBmp.Checked Then
                    ' The bitmaps are written only in picture mode. The matching deletes after the
                    ' loop use the same flag.
                    My.Resources._LayUse.Save(ExcUsd)
                    My.Resources._LayUnu.Save(ExcUnd)
                    My.Resources._LayFrz.Save(ExcFzd)
                    My.Resources._LayLoc.Save(ExcLkd)
                    My.Resources._LayNop.Save(ExcNpd)
                    My.Resources._LayOff.Save(ExcOfd)
                    My.Resources._LayOne.Save(ExcOnd)
                    My.Resources._LayPlt.Save(ExcPld)
                    My.Resources._LayThw.Save(ExcThd)
                    My.Resources._LayUnl.Save(ExcUld)
                End If

                'model az excel sorairól
                Dim ExcRis As Integer = 1 'excel sorok

                'model az autocad rétegtábláról
                CadLyl.Sort()
                Dim CadRtb As LayerTable = ActDbs.LayerTableId.GetObject(OpenMode.ForRead) 'réteg tábla
                ' IsUsed, read for the Status column, only holds usage information after
                ' GenerateUsageData has run on the table.
                CadRtb.GenerateUsageData()
                ' The progress display is started with the layer count, bumped once per layer and
                ' stopped after the loop.
                ProgressInit(ActEdt, "Processing: ", CadLyl.Count)
                'rétegek feldolgozása
                For i = 0 To CadLyl.Count - 1
                    Dim CadLyn As String = CadLyl.Item(i) 'réteg név
                    Dim CadLyi As ObjectId = CadRtb.Item(CadLyn) 'réteg azonosító
                    Dim CadLyr As LayerTableRecord = CadLyi.GetObject(OpenMode.ForRead) 'réteg tábla rekord
                    ' The linetype record is opened only to read its name for the Linetype column.
                    Dim CadLtr As LinetypeTableRecord = CadLyr.LinetypeObjectId.GetObject(OpenMode.ForRead) 'vonaltipus és jellemzők
                    ' Column counter is reset so each row starts again at ExcCol, in step with the
                    ' headers.
                    ExcCiw = 0

                    'állapot
                    If IncSta.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        If Not UseBmp.Checked Then
                            AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                            AppXls.ActiveCell.NumberFormat = "@"
                            AppXls.ActiveCell.Value = IIf(CadLyr.IsUsed, "Y", "N")
                        Else
                            'állapottáblás háttérkép képzése
                            Dim ExcPic As String = IIf(CadLyr.IsUsed, ExcUsd, ExcUnd)

                            'kép feltevése a cellán kivágva
                            Dim ExcXwh As Short = 16 'kép szélesség
                            Dim ExcYwh As Short = 9 'kép magasság
                            ' The picture floats over the cell rather than being cell content. Its
                            ' left edge is the cell midpoint minus half the nominal width, and its
                            ' top is 2 points below the cell top. The size is scaled by 0.75, so
                            ' 16×9 becomes 12×6.75. LinkToFile False and SaveWithDocument True
                            ' embed a copy in the workbook, which is why the temp files can be
                            ' deleted afterwards.
                            AppXls.ActiveSheet.Shapes.AddPicture(ExcPic, False, True,
                            (((AppXls.ActiveCell.Left + AppXls.ActiveCell.Width / 2) - (ExcXwh / 2))),
                            (AppXls.ActiveCell.Top + 2), (ExcXwh * 0.75), (ExcYwh * 0.75))

                        End If

                        ExcCiw += 1
                    End If

                    'réteg név
                    AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                    AppXls.ActiveCell.HorizontalAlignment = -4131 'Left align
                    AppXls.ActiveCell.NumberFormat = "@"
                    AppXls.ActiveCell.Value = CadLyr.Name
                    ExcCiw += 1

                    'on/off
                    If IncOnn.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        If Not UseBmp.Checked Then
                            AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                            AppXls.ActiveCell.NumberFormat = "@"
                            ' The test is inverted on purpose: IsOff gives "N", so the column
                            ' answers the question "On".
                            AppXls.ActiveCell.Value = IIf(CadLyr.IsOff, "N", "Y")
                        Else 'bitmap sablonra
                            'állapottáblás háttérkép képzése
                            Dim ExcPic As String = IIf(CadLyr.IsOff, ExcOfd, ExcOnd)

                            'kép feltevése a cellán kivágva
                            Dim ExcXwh As Short = 9 'kép szélesség
                            Dim ExcYwh As Short = 14 'kép magasság
                            ' Here the offset uses a third of the nominal width, not half. A
                            ' 9-wide picture therefore starts 3 points left of the cell midpoint
                            ' and is drawn 6.75 wide and 10.5 high.
                            AppXls.ActiveSheet.Shapes.AddPicture(ExcPic, False, True,
                            (((AppXls.ActiveCell.Left + AppXls.ActiveCell.Width / 2) - (ExcXwh / 3))),
                            (AppXls.ActiveCell.Top + 2), (ExcXwh * 0.75), (ExcYwh * 0.75))

                        End If
                        ExcCiw += 1
                    End If

                    'fagy
                    If IncFrz.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        If Not UseBmp.Checked Then
                            AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                            AppXls.ActiveCell.NumberFormat = "@"
                            ' Frozen layers get "Y". In picture mode the frozen and thawed bitmaps
                            ' are chosen the same way.
                            AppXls.ActiveCell.Value = IIf(CadLyr.IsFrozen, "Y", "N")
                        Else  'bitmap sablonra
                            'állapottáblás háttérkép képzése
                            Dim ExcPic As String = IIf(CadLyr.IsFrozen, ExcFzd, ExcThd)

                            'kép feltevése a cellán kivágva
                            Dim ExcXwh As Short = 13 'kép szélesség
                            Dim ExcYwh As Short = 13 'kép magasság
                            AppXls.ActiveSheet.Shapes.AddPicture(ExcPic, False, True,
                            (((AppXls.ActiveCell.Left + AppXls.ActiveCell.Width / 2) - (ExcXwh / 2))),
                            (AppXls.ActiveCell.Top + 2), (ExcXwh * 0.75), (ExcYwh * 0.75))

                        End If
                        ExcCiw += 1
                    End If

                    'zár
                    If IncLok.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        If Not UseBmp.Checked Then
                            AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                            AppXls.ActiveCell.NumberFormat = "@"
                            ' Locked gives "Y"; in picture mode the choice is between the locked
                            ' and unlocked bitmaps.
                            AppXls.ActiveCell.Value = IIf(CadLyr.IsLocked, "Y", "N")
                        Else 'bitmap sablonra
                            'állapottáblás háttérkép képzése
                            Dim ExcPic As String = IIf(CadLyr.IsLocked, ExcLkd, ExcUld)

                            'kép feltevése a cellán kivágva
                            Dim ExcXwh As Short = 14 'kép szélesség
                            Dim ExcYwh As Short = 14 'kép magasság
                            AppXls.ActiveSheet.Shapes.AddPicture(ExcPic, False, True,
                            (((AppXls.ActiveCell.Left + AppXls.ActiveCell.Width / 2) - (ExcXwh / 3))),
                            (AppXls.ActiveCell.Top + 2), (ExcXwh * 0.75), (ExcYwh * 0.75))

                        End If
                        ExcCiw += 1
                    End If

                    'szín
                    If IncCol.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                        AppXls.ActiveCell.NumberFormat = "@"
                        AppXls.ActiveCell.Value = "n"
                        ' The character "n" shown in the Wingdings font acts as the color swatch.
                        ' Its fill comes from the font color set on the next line.
                        AppXls.ActiveCell.Font.Name = "Wingdings"
                        ' The RGB value comes from ACI2RGB applied to the layer's ACI color index.
                        AppXls.ActiveCell.Font.Color = ACI2RGB(CadLyr.Color.ColorIndex)
                        ExcCiw += 1
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4131 'Left align
                        AppXls.ActiveCell.NumberFormat = "@"
                        ' The second color column holds the display name of the layer's color,
                        ' such as an index number or a named color.
                        AppXls.ActiveCell.Value = CadLyr.Color.ColorNameForDisplay
                        ExcCiw += 1
                    End If

                    'vonaltípus
                    If IncLtp.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4131 'Left align
                        AppXls.ActiveCell.NumberFormat = "@"
                        AppXls.ActiveCell.Value = CadLtr.Name
                        ExcCiw += 1
                    End If

                    'vonalvastagság
                    If IncLwt.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4131 'Left align
                        AppXls.ActiveCell.NumberFormat = "@"
                        ' The lineweight text comes from WeightToString, called with -1 and True
                        ' as given.
                        AppXls.ActiveCell.Value = WeightToString(CadLyr.LineWeight, -1, True)
                        ExcCiw += 1
                    End If

                    'átlátszóság
                    If IncTrn.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4152 'Right align
                        AppXls.ActiveCell.NumberFormat = "@"
                        If CadLyr.Transparency.IsByAlpha Then
                            ' Alpha is turned into a transparency percentage. Alpha 255 gives 0,
                            ' and alpha 127 gives 100 - 49.8 = 50.2, which CInt rounds to 50.
                            AppXls.ActiveCell.Value = CInt(100 - (CadLyr.Transparency.Alpha / 255 * 100))
                        Else
                            ' Transparency that is not set by alpha, such as ByLayer or ByBlock,
                            ' is reported as 0.
                            AppXls.ActiveCell.Value = 0
                        End If
                        ExcCiw += 1
                    End If

                    'plotstílus
                    If IncPls.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4131 'Left align
                        AppXls.ActiveCell.NumberFormat = "@"
                        AppXls.ActiveCell.Value = CadLyr.PlotStyleName
                        ExcCiw += 1
                    End If

                    'nyomtatás
                    If IncPlt.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        If Not UseBmp.Checked Then
                            AppXls.ActiveCell.HorizontalAlignment = -4108 'Center
                            AppXls.ActiveCell.NumberFormat = "@"
                            ' Plottable layers get "Y"; in picture mode the choice is between the
                            ' plot and no-plot bitmaps.
                            AppXls.ActiveCell.Value = IIf(CadLyr.IsPlottable, "Y", "N")
                        Else 'bitmap sablonra
                            'állapottáblás háttérkép képzése
                            Dim ExcPic As String = IIf(CadLyr.IsPlottable, ExcPld, ExcNpd)

                            'kép feltevése a cellán kivágva
                            Dim ExcXwh As Short = 13 'kép szélesség
                            Dim ExcYwh As Short = 14 'kép magasság
                            AppXls.ActiveSheet.Shapes.AddPicture(ExcPic, False, True,
                            (((AppXls.ActiveCell.Left + AppXls.ActiveCell.Width / 2) - (ExcXwh / 3))),
                            (AppXls.ActiveCell.Top + 2), (ExcXwh * 0.75), (ExcYwh * 0.75))

                        End If
                        ExcCiw += 1
                    End If

                    'leírás
                    If IncDes.Checked Then
                        AppXls.Cells(ExcRow + ExcRis, ExcCol + ExcCiw).Activate
                        AppXls.ActiveCell.HorizontalAlignment = -4131 'Left align
                        AppXls.ActiveCell.NumberFormat = "@"
                        AppXls.ActiveCell.Value = CadLyr.Description
                        ExcCiw += 1
                    End If

                    ' Next layer row. The value left after the loop is also used to place the
                    ' cursor.
                    ExcRis += 1
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
                ' Leaves the selection in column 1 of the first row below the table, whatever
                ' column the report started in.
                AppXls.Cells(ExcRow + ExcRis, 1).Activate

                If UseBmp.Checked Then
                    ' The bitmaps are already embedded in the sheet by this point, so the temp
                    ' copies are no longer needed.
                    System.IO.File.Delete(ExcUsd)
                    System.IO.File.Delete(ExcUnd)
                    System.IO.File.Delete(ExcFzd)
                    System.IO.File.Delete(ExcLkd)
                    System.IO.File.Delete(ExcNpd)
                    System.IO.File.Delete(ExcOfd)
                    System.IO.File.Delete(ExcOnd)
                    System.IO.File.Delete(ExcPld)
                    System.IO.File.Delete(ExcThd)
                    System.IO.File.Delete(ExcUld)
                End If

            Catch ex As Exception
                ' The error is shown in the AutoCAD editor and not rethrown. Finally, the commit
                ' and the dialog close still run afterwards.
                EchoString(ActEdt, ex.ToString, True)
            Finally
                ' Excel is handed back to the user as it was, also after an error.
                If AppXls IsNot Nothing Then
                    AppXls.DisplayAlerts = True
                    AppXls.Interactive = True
                    AppXls.Calculation = -4105 'automatikus szmoclás visszakapcsolása
                    AppXls.ScreenUpdating = True
                End If
                ' Called even when ExcelStart failed and AppXls is Nothing.
                ExcelStop(AppXls)
            End Try

            ' Nothing was opened for write, so committing simply ends the transaction.
            CadTra.Commit()
            Me.Close()
        End Using
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Settings are stored only when the dialog closes with OK. Cancel or closing the window
        ' keeps the previously stored choices.
        If Me.DialogResult = DialogResult.OK Then
            ' Each value is stored under the same section and key names that MainForm_Load reads,
            ' so the two lists must stay in step.
            RegPutValue("BELSARO", "LayReport", "SizCol", SizCol.Checked)
            RegPutValue("BELSARO", "LayReport", "AddXrf", AddXrf.Checked)
            RegPutValue("BELSARO", "LayReport", "UseBmp", UseBmp.Checked)
            RegPutValue("BELSARO", "LayReport", "IncSta", IncSta.Checked)
            RegPutValue("BELSARO", "LayReport", "IncOnn", IncOnn.Checked)
            RegPutValue("BELSARO", "LayReport", "IncFrz", IncFrz.Checked)
            RegPutValue("BELSARO", "LayReport", "IncLok", IncLok.Checked)
            RegPutValue("BELSARO", "LayReport", "IncCol", IncCol.Checked)
            RegPutValue("BELSARO", "LayReport", "IncLtp", IncLtp.Checked)
            RegPutValue("BELSARO", "LayReport", "IncLwt", IncLwt.Checked)
            RegPutValue("BELSARO", "LayReport", "IncTrn", IncTrn.Checked)
            RegPutValue("BELSARO", "LayReport", "IncPls", IncPls.Checked)
            RegPutValue("BELSARO", "LayReport", "IncPlt", IncPlt.Checked)
            RegPutValue("BELSARO", "LayReport", "IncDes", IncDes.Checked)
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Dark styling is applied before the controls are filled, only when DarkTheme reports a
        ' dark editor.
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        ' The last argument is the default used when nothing has been stored yet. For example,
        ' SizCol starts checked and AddXrf unchecked on first use.
        SizCol.Checked = RegGetValue("BELSARO", "LayReport", "SizCol", True) 'méretezetár
        AddXrf.Checked = RegGetValue("BELSARO", "LayReport", "AddXrf", False) 'méretezetár
        UseBmp.Checked = RegGetValue("BELSARO", "LayReport", "UseBmp", False) 'méretezetár
        IncSta.Checked = RegGetValue("BELSARO", "LayReport", "IncSta", False) 'méretezetár
        IncOnn.Checked = RegGetValue("BELSARO", "LayReport", "IncOnn", True) 'méretezetár
        IncFrz.Checked = RegGetValue("BELSARO", "LayReport", "IncFrz", True) 'méretezetár
        IncLok.Checked = RegGetValue("BELSARO", "LayReport", "IncLok", False) 'méretezetár
        IncCol.Checked = RegGetValue("BELSARO", "LayReport", "IncCol", True) 'méretezetár
        IncLtp.Checked = RegGetValue("BELSARO", "LayReport", "IncLtp", True) 'méretezetár
        IncLwt.Checked = RegGetValue("BELSARO", "LayReport", "IncLwt", False) 'méretezetár
        IncTrn.Checked = RegGetValue("BELSARO", "LayReport", "IncTrn", False) 'méretezetár
        IncPls.Checked = RegGetValue("BELSARO", "LayReport", "IncPls", False) 'méretezetár
        IncPlt.Checked = RegGetValue("BELSARO", "LayReport", "IncPlt", False) 'méretezetár
        IncDes.Checked = RegGetValue("BELSARO", "LayReport", "IncDes", True) 'méretezetár

        Dim LayCnt As Integer = 0

        ' A separate short read transaction, since the one in Accept_Click only exists while the
        ' report runs.
        Using CadTra As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim CadLyl As List(Of String)
            ' Here the layer list is always requested with True, whatever AddXrf is set to.
            CadLyl = LayerList(ActDbs, True)
            LayCnt = CadLyl.Count
            CadTra.Commit()
        End Using

    End Sub


    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        ' The check runs only when the form becomes visible, not when it is hidden.
        If Not Me.Visible Then Exit Sub
        Dim OnScreen As Boolean = False
        For Each scr As Screen In Screen.AllScreens
            ' Contains needs the whole form rectangle inside a single screen's working area. A
            ' form that lies partly off-screen, or spans two monitors, fails the test for every
            ' screen.
            If scr.WorkingArea.Contains(
            New System.Drawing.Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                OnScreen = True
                Exit For
            End If
        Next
        ' Any such form is moved to the center of its parent window.
        If Not OnScreen Then Me.CenterToParent()

    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Opens the help page for this dialog through ShowHelp.
        ShowHelp(ActEdt, "_LayerReport.htm")

    End Sub
    Private Function ExcelStart() As Object
        ExcelStart = Nothing
        Try 'Excel fázis
            ' Attaches to an Excel instance that is already running. When none is running,
            ' GetActiveObject throws and the Catch starts a new one.
            ExcelStart = GetActiveObject("Excel.Application")
        Catch ex As Exception
            ExcelStart = CreateNewObject("Excel.Application")
            ' A new instance is made visible and given a workbook, so the Selection, ActiveCell
            ' and ActiveSheet used by Accept_Click exist.
            ExcelStart.Application.Visible = True
            ExcelStart.Workbooks.Add()
        End Try
    End Function

    Private Sub ExcelStop(ByVal RelObj As Object)
        ' Only the COM reference is handed to ReleaseObject; the workbook with the report stays
        ' open for the user.
        ReleaseObject(RelObj) 'az aktuális objektum felengedése
    End Sub

End Class
