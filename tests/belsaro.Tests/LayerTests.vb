Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' Layers and solids between the drawing and Excel: the layer report into the Excel selection and
''' into an .xlsx file, the layer import from the Excel selection, and the 3D solids export.
''' </summary>
<Collection("Host")>
Public Class LayerTests

    ''' <summary>Layers of every kind of property, and an xref's layer; only Walls has an entity.</summary>
    Private Shared ReadOnly LayDwg As String() = {
        "LTYPE name=DASHED desc=""Dashed __ __"" pattern=.5,-.25",
        "LAYER name=Walls color=1 ltype=DASHED lw=50 off=1 locked=1 plot=0 transp=127 desc=""Outer walls""",
        "LAYER name=Trees color=30,140,60 frozen=1",
        "LAYER name=Site|Grid color=3",
        "LINE h=1A0 layer=Walls from=0,0 to=1,0"}

    ''' <summary>
    ''' Every column option is ticked except AddXrf, and UseBmp turns the state columns into
    ''' pictures; the B2 selection puts the header in row 2 from column B.
    ''' </summary>
    <Fact>
    Public Sub LayerReportWritesLayersAndImagesToTheSelection()
        OpenDrawing("LayerTests-report.dwg", LayDwg)
        ExcelOn(MakeBook("LayerTests-report.xlsx"), "Sheet1!B2")
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecLayReportDia)(
                Sub(Frm)
                    For Each ChkNam In {"IncSta", "IncOnn", "IncFrz", "IncLok", "IncCol", "IncLtp", "IncLwt", "IncTrn", "IncPls", "IncPlt", "IncDes", "UseBmp"}
                        Ctl(Of CheckBox)(Frm, ChkNam).Checked = True
                    Next
                    Ctl(Of CheckBox)(Frm, "AddXrf").Checked = False
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLLAYERREPORT")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        Using Bok As New XLWorkbook(SaveExcel())
            Dim Sht = Bok.Worksheet("Sheet1")
            ' The thirteen headers run from B to N, one per ticked option plus Name, with the *
            ' column right after Lock.
            Assert.Equal({"Status", "Name", "On", "Freeze", "Lock", "*", "Color", "Linetype", "Lineweight", "Transparency", "PlotStyle", "Plot", "Description"}, RowText(Sht, 2, 2, 13))
            ' The states are pictures, so their cells stay empty; the layers come sorted, without the xref's.
            Assert.Equal({"", "0", "", "", "", "n", "white", "Continuous", "Default", "0", "Normal", "", ""}, RowText(Sht, 3, 2, 13))
            ' Trees' true colour is written as its RGB triple, while Walls' index 1 is written as
            ' red.
            Assert.Equal({"", "Trees", "", "", "", "n", "30,140,60", "Continuous", "Default", "0", "Normal", "", ""}, RowText(Sht, 4, 2, 13))
            ' lw=50 is shown as 0.50 mm, and transp=127 as 50 in the Transparency column.
            Assert.Equal({"", "Walls", "", "", "", "n", "red", "DASHED", "0.50 mm", "50", "Normal", "", "Outer walls"}, RowText(Sht, 5, 2, 13))
            Assert.Equal("", Sht.Cell(6, 3).GetFormattedString)
            ' G5, Walls' colour cell, takes the layer colour as its font colour: red, 255,0,0.
            Assert.Equal(XLColor.FromArgb(255, 0, 0), Sht.Cell(5, 7).Style.Font.FontColor)
            ' Fifteen pictures: five picture columns (Status, On, Freeze, Lock, Plot) for each of
            ' the three layers.
            Assert.Equal(15, Sht.Pictures.Count)
        End Using
        ' The report leaves no layuse.bmp in the temp folder.
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath, "layuse.bmp")))
    End Sub

    ''' <summary>
    ''' The first run ticks only Status, On, Freeze, Lock, Plot and AddXrf and accepts. The second
    ''' reads the ticks back, ticks UseBmp and cancels.
    ''' </summary>
    <Fact>
    Public Sub LayerReportWritesFlagsWithoutImagesAndKeepsTheColumnsOnlyOnOk()
        OpenDrawing("LayerTests-flags.dwg", LayDwg)
        ExcelOn(MakeBook("LayerTests-flags.xlsx"), "Sheet1!A1")
        Dim ChkNms = {"IncSta", "IncOnn", "IncFrz", "IncLok", "IncCol", "IncLtp", "IncLwt", "IncTrn", "IncPls", "IncPlt", "IncDes", "UseBmp", "AddXrf"}
        Dim ChkSet = {True, True, True, True, False, False, False, False, False, True, False, False, True}
        Dim ChkLod As Boolean() = Nothing
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecLayReportDia)(
                Sub(Frm)
                    For ChkIdx = 0 To ChkNms.Length - 1
                        Ctl(Of CheckBox)(Frm, ChkNms(ChkIdx)).Checked = ChkSet(ChkIdx)
                    Next
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLLAYERREPORT")
            ' The next report shows the columns chosen; Cancel forgets a change and writes nothing.
            DlgDrv.OnForm(Of belsaro.SecLayReportDia)(
                Sub(Frm)
                    ' The boxes are read before anything is changed, so ChkLod is what the dialog
                    ' loaded after the first run.
                    ChkLod = ChkNms.Select(Function(ChkNam) Ctl(Of CheckBox)(Frm, ChkNam).Checked).ToArray
                    Ctl(Of CheckBox)(Frm, "UseBmp").Checked = True
                    Press(Frm, "Cancel")
                End Sub)
            RunCommand("XLLAYERREPORT")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        Assert.Equal(ChkSet, ChkLod)
        ' The UseBmp value read under BELSARO LayReport is False, so the box ticked before Cancel
        ' was not kept.
        Assert.False(CBool(belsaro.AppConsSupp.RegGetValue("BELSARO", "LayReport", "UseBmp", True)))
        Using Bok As New XLWorkbook(SaveExcel())
            Dim Sht = Bok.Worksheet("Sheet1")
            ' Only the ticked columns appear, with Name always second. Row 2, layer 0, is not
            ' checked.
            Assert.Equal({"Status", "Name", "On", "Freeze", "Lock", "Plot"}, RowText(Sht, 1, 1, 6))
            ' With the xref's layers; On is the opposite of the layer's Off; a layer without entities is unused.
            Assert.Equal({"N", "Site|Grid", "Y", "N", "N", "Y"}, RowText(Sht, 3, 1, 6))
            Assert.Equal({"N", "Trees", "Y", "Y", "N", "Y"}, RowText(Sht, 4, 1, 6))
            ' With UseBmp off, the flags are Y/N text. Walls is the only layer with an entity (the
            ' LINE h=1A0), so it alone reads Y for Status; Trees alone is frozen.
            Assert.Equal({"Y", "Walls", "N", "N", "Y", "N"}, RowText(Sht, 5, 1, 6))
            Assert.Empty(Sht.Pictures)
        End Using
    End Sub

    ''' <summary>
    ''' Status is unticked, so Name is the first column. A1 of the single new Book1 holding Name
    ''' shows the report started Excel with one fresh workbook.
    ''' </summary>
    <Fact>
    Public Sub LayerReportStartsExcelWithANewWorkbookWhenNoneRuns()
        OpenDrawing("LayerTests-noexcel.dwg", LayDwg)
        ExcelOn()
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecLayReportDia)(
                Sub(Frm)
                    Ctl(Of CheckBox)(Frm, "IncSta").Checked = False
                    Ctl(Of CheckBox)(Frm, "UseBmp").Checked = False
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLLAYERREPORT")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        Dim XlsApp As Object = CreateObject("Excel.Application")
        Assert.Equal({"Book1"}, From XlsBok In CType(XlsApp.Workbooks, IEnumerable) Select CStr(XlsBok.Name))
        Assert.Equal("Name", XlsApp.Range("A1").Value)
        ExcelOn()
    End Sub

    <Fact>
    Public Sub LayerFileSavesTheLayersAsXlsx()
        Dim DwgPth = OpenDrawing("LayerTests-file.dwg", LayDwg)
        ' The expected output path is the drawing's own path with the extension changed to .xlsx.
        Dim XlsPth = Path.ChangeExtension(DwgPth, ".xlsx")
        ' The desktop's opener, which FileLaunch calls for a file that is no program, notes the file.
        Dim OpnDir = Directory.CreateDirectory(Path.Combine(WorkDir, "LayerTests-desktop")).FullName
        ' The lines are joined with vbLf, not vbCrLf, so the shell sees no trailing carriage
        ' return. The script writes its first argument to the file opened.
        File.WriteAllText(Path.Combine(OpnDir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & OpnDir & "/opened""" & vbLf)
        ' The script must be executable, or a PATH lookup would pass it over.
        Process.Start("chmod", "+x """ & Path.Combine(OpnDir, "xdg-open") & """").WaitForExit()
        Dim OldPth = Environment.GetEnvironmentVariable("PATH")
        ' The folder is put first, with Unix ':' as separator, so this script is found before any
        ' other xdg-open.
        Environment.SetEnvironmentVariable("PATH", OpnDir & ":" & OldPth)
        Try
            Using DlgDrv As New Dialogs
                ' The save dialog offers the drawing's name with .xlsx: Save takes it.
                DlgDrv.OnForm(Of Form)(
                    Sub(Frm)
                        ' The Save button can sit inside nested containers, so every control is
                        ' gathered breadth-first from the form down.
                        Dim CtlLst As New List(Of Control)
                        Dim CtlQue As New Queue(Of Control)({Frm})
                        While CtlQue.Count > 0
                            For Each SubCtl As Control In CtlQue.Dequeue.Controls
                                CtlLst.Add(SubCtl)
                                CtlQue.Enqueue(SubCtl)
                            Next
                        End While
                        ' Removing '&' lets a mnemonic caption such as &Save match.
                        CtlLst.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                    End Sub)
                Dim CmdLog = RunCommand("XLLAYERFILE")
                Assert.Equal(0, DlgDrv.Pending)
                Assert.DoesNotContain("exception", CmdLog)
            End Using
        Finally
            ' PATH is restored in Finally so later tests see the normal value even when the
            ' command throws.
            Environment.SetEnvironmentVariable("PATH", OldPth)
        End Try
        Dim OpnFil = Path.Combine(OpnDir, "opened")
        ' The opener may run after the command returns. The loop waits up to 50 × 100 ms = 5 s for
        ' the file to hold echo's closing newline, which shows its write is complete.
        For WaiCnt = 1 To 50
            If File.Exists(OpnFil) AndAlso File.ReadAllText(OpnFil).Contains(vbLf) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Trim drops that newline before the path is compared.
        Assert.Equal(XlsPth, File.ReadAllText(OpnFil).Trim)
        Using Bok As New XLWorkbook(XlsPth)
            Dim Sht = Bok.Worksheet("Layers")
            ' These columns differ from the report's: there is no * column, and NewVP follows
            ' Plot.
            Assert.Equal({"Status", "Name", "On", "Freeze", "Lock", "Color", "Linetype", "Lineweight", "Transparency", "PlotStyle", "Plot", "NewVP", "Description"}, RowText(Sht, 1, 1, 13))
            ' Flags are booleans shown as TRUE/FALSE, and colour is the index (7 for layer 0, 1
            ' for Walls) rather than a name. NewVP is the text False.
            Assert.Equal({"TRUE", "0", "TRUE", "FALSE", "FALSE", "7", "Continuous", "Default", "0", "Normal", "TRUE", "False", ""}, RowText(Sht, 2, 1, 13))
            ' Site|Grid appears here even though this command has no xref option.
            Assert.Equal("Site|Grid", Sht.Cell(3, 2).GetFormattedString)
            ' Trees' Status is FALSE, as it has no entity.
            Assert.Equal({"FALSE", "Trees"}, RowText(Sht, 4, 1, 2))
            Assert.Equal({"TRUE", "Walls", "FALSE", "FALSE", "TRUE", "1", "DASHED", "0.50 mm", "50", "Normal", "FALSE", "False", "Outer walls"}, RowText(Sht, 5, 1, 13))
        End Using
    End Sub

    <Fact>
    Public Sub LayerImportMakesAndChangesLayersFromTheRows()
        ' WALLS already exists in upper case and Old exists with colour 3, so the rows change
        ' those two layers and create Doors.
        OpenDrawing("LayerTests-import.dwg", "LAYER name=WALLS color=7", "LAYER name=Old color=3")
        Dim BokPth = MakeBook("LayerTests-import.xlsx",
            "A1", "Name", "B1", "On", "C1", "Freeze", "D1", "Lock", "E1", "Color", "F1", "Linetype", "G1", "Lineweight", "H1", "Plot", "I1", "Description", "J1", "Transparency",
            "A2", "Walls", "B2", "N", "C2", "Y", "D2", "N", "E2", "255,128,0", "F2", "DASHED", "G2", "0.35", "H2", "N", "I2", "Outer walls", "J2", "50",
            "A3", "Doors", "B3", "Y", "C3", "N", "D3", "Y", "E3", "blue", "H3", "Y",
            "A4", "Old", "D4", "Y")
        ' Excel runs, on the rows selected; an empty Color cell keeps the layer's color.
        ExcelOn(BokPth, "Sheet1!A1:J4")
        CreateObject("Excel.Application")
        Dim RowTxt = ""
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecLayerImport)(
                Sub(Frm)
                    ' The labels give the selection's size: A1:J4 is 4 rows by 10 columns, hence
                    ' 4x10.
                    RowTxt = Ctl(Of Label)(Frm, "TotRows").Text & "x" & Ctl(Of Label)(Frm, "TotCols").Text
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLLAYERIMPORT")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Assert.Equal("4x10", RowTxt)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim LayTbl As LayerTable = Trn.GetObject(ActiveDb.LayerTableId, OpenMode.ForRead)
            ' LayerTable lookup ignores case, so Walls finds the WALLS record; its name then reads
            ' Walls, as taken from the row.
            Dim Walls As LayerTableRecord = Trn.GetObject(LayTbl("Walls"), OpenMode.ForRead)
            Assert.Equal("Walls", Walls.Name)
            Assert.True(Walls.IsOff)
            Assert.True(Walls.IsFrozen)
            Assert.False(Walls.IsLocked)
            ' The 255,128,0 cell gives a true colour, whose text form is that same triple.
            Assert.Equal("255,128,0", Walls.Color.ToString)
            Assert.Equal("DASHED", CType(Trn.GetObject(Walls.LinetypeObjectId, OpenMode.ForRead), LinetypeTableRecord).Name)
            ' The 0.35 cell maps to LineWeight035.
            Assert.Equal(LineWeight.LineWeight035, Walls.LineWeight)
            Assert.False(Walls.IsPlottable)
            Assert.Equal("Outer walls", Walls.Description)
            ' A Transparency of 50 gives alpha 128, about half of 255; Doors, with none given,
            ' stays opaque at 255.
            Assert.Equal(128, Walls.Transparency.Alpha)
            Dim Doors As LayerTableRecord = Trn.GetObject(LayTbl("Doors"), OpenMode.ForRead)
            Assert.False(Doors.IsOff)
            Assert.True(Doors.IsLocked)
            ' blue maps to colour index 5.
            Assert.Equal(5, Doors.Color.ColorIndex)
            ' With Linetype and Lineweight left blank, Doors gets Continuous and
            ' ByLineWeightDefault.
            Assert.Equal("Continuous", CType(Trn.GetObject(Doors.LinetypeObjectId, OpenMode.ForRead), LinetypeTableRecord).Name)
            Assert.Equal(LineWeight.ByLineWeightDefault, Doors.LineWeight)
            Assert.True(Doors.IsPlottable)
            Assert.Equal(255, Doors.Transparency.Alpha)
            ' Row 4 sets only Lock, so Old keeps colour 3.
            Assert.Equal(3, CType(Trn.GetObject(LayTbl("Old"), OpenMode.ForRead), LayerTableRecord).Color.ColorIndex)
        End Using
    End Sub

    ''' <summary>
    ''' There are three solids and one line; A3 sits at x=1000 to show number formatting, and A1
    ''' carries changes=2.
    ''' </summary>
    <Fact>
    Public Sub SolidExportWritesThePickedSolidsToTheSelection()
        OpenDrawing("LayerTests-solids.dwg",
            "3DSOLID h=A0 origin=0,0,0 a=2,0,0 b=0,3,0 c=0,0,4",
            "3DSOLID h=A1 origin=10,0,0 a=1,0,0 b=0,1,0 c=0,0,1 changes=2",
            "LINE h=A2 from=0,0 to=5,5",
            "3DSOLID h=A3 origin=1000,0,0 a=1,0,0 b=0,1,0 c=0,0,1")
        ExcelOn(MakeBook("LayerTests-solids.xlsx"), "Sheet1!B2")
        ' A2 is a line and is left out, so three rows follow the header.
        RunCommand("XLSOLIDEXPORT", "A0 A1 A2 A3")
        Using Bok As New XLWorkbook(SaveExcel())
            Dim Sht = Bok.Worksheet("Sheet1")
            Assert.Equal({"ObjectId", "Changes", "Area", "Centroid", "ExtMin", "ExtMax", "Moments", "Products", "Radii", "Volume"}, RowText(Sht, 2, 2, 10))
            ' A0 is hex 160. Its 2×3×4 box has area 2×(6+8+12) = 52, its centroid at half of each
            ' edge (1, 1.5, 2), and extents from the origin to 2,3,4.
            Assert.Equal({"160", "1", "52", "1.000,1.500,2.000", "0.000,0.000,0.000", "2.000,3.000,4.000"}, RowText(Sht, 3, 2, 6))
            ' K5's neighbour K3, the Volume column, holds 2×3×4 = 24.
            Assert.Equal("24", Sht.Cell(3, 11).GetFormattedString)
            ' A1 is 161 with Changes 2; its unit cube has area 6 and centroid 10.5,0.5,0.5.
            Assert.Equal({"161", "2", "6", "10.500,0.500,0.500", "10.000,0.000,0.000", "11.000,1.000,1.000"}, RowText(Sht, 4, 2, 6))
            ' Coordinates of 1000 and more are written without group separators.
            Assert.Equal({"1000.500,0.500,0.500", "1000.000,0.000,0.000", "1001.000,1.000,1.000"}, RowText(Sht, 5, 5, 3))
            ' Row 6 is empty, as the line added no row.
            Assert.Equal("", Sht.Cell(6, 2).GetFormattedString)
            ' Only the table's columns are fitted; column A, left of it, keeps its width.
            Assert.True(Sht.Column(1).Width < 100)
        End Using
    End Sub

    <Fact>
    Public Sub SolidExportStopsWithoutSolidsOrWithoutExcel()
        ' A0 is the only solid, and A2, a line, is picked alone first.
        OpenDrawing("LayerTests-nosolids.dwg",
            "3DSOLID h=A0 origin=0,0,0 a=2,0,0 b=0,3,0 c=0,0,4",
            "LINE h=A2 from=0,0 to=5,5")
        ' A pick of no solid ends before Excel is asked: no headers.
        ExcelOn(MakeBook("LayerTests-nosolids.xlsx"), "Sheet1!A1")
        RunCommand("XLSOLIDEXPORT", "A2")
        Assert.Equal("", BookCell(SaveExcel(), "A1"))
        ' No Excel runs, and this export starts none.
        ExcelOn()
        Using DlgDrv As New Dialogs
            Dim CmdLog = RunCommand("XLSOLIDEXPORT", "A0")
            ' The box text and the log line are the two signs that the export gave up without
            ' Excel.
            Assert.Equal({"Excel Does Not Appear Ready"}, DlgDrv.Boxes)
            Assert.Contains("Operation unavailable", CmdLog)
        End Using
        Assert.Empty(Process.GetProcessesByName("EXCEL"))
    End Sub

End Class
