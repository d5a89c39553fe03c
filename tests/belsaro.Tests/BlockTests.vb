Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' The block tools: the drawing's blocks and the counts of picked inserts written to the Excel
''' selection, blocks placed from the rows of the Excel selection, and the blocks of listed drawings
''' scanned into sheets of the active workbook.
''' </summary>
<Collection("Host")>
Public Class BlockTests

    ''' <summary>Two blocks, DOOR (with a comment and an attribute) and WINDOW, and three inserts.</summary>
    Private Shared ReadOnly BlkDwg As String() = {
        "LAYER name=DOORS color=2",
        "BLOCK name=DOOR comments=""Door leaf""",
        "LINE from=0,0 to=1,0",
        "LINE from=1,0 to=1,2",
        "ATTDEF at=0,0 height=0.2 tag=MARK prompt=Mark text=X",
        "ENDBLOCK",
        "BLOCK name=WINDOW",
        "LINE from=0,0 to=2,0",
        "ENDBLOCK",
        "INSERT h=B1 block=DOOR at=0,0",
        "ATTRIB at=0,0 height=0.2 tag=MARK text=D1",
        "INSERT h=B2 block=DOOR at=5,0",
        "ATTRIB at=5,0 height=0.2 tag=MARK text=D2",
        "INSERT h=B3 block=WINDOW at=9,1"}

    ''' <summary>The inserts of the active drawing's model space, in drawing order.</summary>
    Private Shared Function ModelInserts(Trn As Transaction) As List(Of BlockReference)
        ' Option Strict is off here, so the DBObject returned by GetObject is narrowed to
        ' BlockTableRecord on assignment. Model space is reached through the active database's id.
        Dim MdlSpc As BlockTableRecord = Trn.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(ActiveDb), OpenMode.ForRead)
        ' Every model-space entity is opened, and OfType keeps only block references, so lines or
        ' other entities drop out. The order is that of the record's enumeration, which the place
        ' test relies on when it reads InsLst(0) and InsLst(1) and skips the first two.
        Return MdlSpc.Cast(Of ObjectId).Select(Function(EntId) Trn.GetObject(EntId, OpenMode.ForRead)).OfType(Of BlockReference).ToList
    End Function

    ''' <summary>
    ''' Runs a step on the place dialog once it has read the Excel selection: its Shown reads it and
    ''' lets messages through on the way, so until its block names are listed the step waits a tick.
    ''' </summary>
    Private Shared Sub OnPlaceRead(DlgDrv As Dialogs, Stp As Action(Of belsaro.SecBlokPlace))
        ' Each call hands OnForm a check that runs on the place dialog.
        DlgDrv.OnForm(Of belsaro.SecBlokPlace)(
            Sub(Frm)
                ' While the BlkNam list is still empty, the check registers itself again instead
                ' of running Stp, so Stp runs once and only after the block names are present.
                If Ctl(Of ComboBox)(Frm, "BlkNam").Items.Count = 0 Then OnPlaceRead(DlgDrv, Stp) Else Stp(Frm)
            End Sub)
    End Sub

    ''' <summary>
    ''' The selection starts at B2, so the header lands in row 2 and DOOR and WINDOW fill rows 3 and
    ''' 4 from column B.
    ''' </summary>
    <Fact>
    Public Sub BlockListWritesNamesCommentsAndPreviews()
        OpenDrawing("BlockTests-list.dwg", BlkDwg)
        ExcelOn(MakeBook("BlockTests-list.xlsx"), "Sheet1!B2")
        Dim CmdLog As String
        Using DlgDrv As New Dialogs
            CmdLog = RunCommand("XLBLOCKLIST")
            ' No message box is expected: B2 onward is empty in the fresh book, so there is
            ' nothing to confirm overwriting.
            Assert.Empty(DlgDrv.Boxes)
        End Using
        ' The log line the command prints carries the XL2CADTBL name, not XLBLOCKLIST.
        Assert.Contains("XL2CADTBL command finished", CmdLog)
        Assert.DoesNotContain("Exception", CmdLog)
        Using Bok As New XLWorkbook(SaveExcel())
            Dim Sht = Bok.Worksheet("Sheet1")
            ' RowText reads three cells of row 2 from column B. The Preview cells stay empty
            ' because the previews are pictures, two of them, one per block.
            Assert.Equal({"Preview", "Name", "Comment"}, RowText(Sht, 2, 2, 3))
            Assert.Equal({"", "DOOR", "Door leaf"}, RowText(Sht, 3, 2, 3))
            Assert.Equal({"", "WINDOW", ""}, RowText(Sht, 4, 2, 3))
            ' The Name cell of row 5 is empty, so exactly the two defined blocks are listed.
            Assert.Equal("", Sht.Cell(5, 3).GetFormattedString)
            Assert.Equal(2, Sht.Pictures.Count)
            ' The selection is left in column A of the row after the last block.
            Assert.Equal("A5", Sht.ActiveCell.Address.ToStringRelative)
        End Using
    End Sub

    ''' <summary>
    ''' With no workbook given to ExcelOn, the command is expected to start Excel itself, make a
    ''' default workbook and write the list into it.
    ''' </summary>
    <Fact>
    Public Sub BlockListStartsExcelWithANewWorkbookWhenNoneRuns()
        OpenDrawing("BlockTests-noexcel.dwg", BlkDwg)
        ExcelOn()
        Assert.DoesNotContain("Exception", RunCommand("XLBLOCKLIST"))
        Dim XlsApp As Object = CreateObject("Excel.Application")
        ' The default name Book1 shows the command made a new workbook rather than opening a file;
        ' B2 of it holds the first block name.
        Assert.Equal("Book1", XlsApp.ActiveWorkbook.Name)
        Assert.Equal("DOOR", XlsApp.Range("B2").Value)
        ExcelOn()
    End Sub

    ''' <summary>
    ''' The answer B1 B2 B3 picks all three inserts by handle. With C5 selected, the names and
    ''' counts go to columns C and D from row 5.
    ''' </summary>
    <Fact>
    Public Sub BlockCountWritesTheCountsOfThePickedInserts()
        OpenDrawing("BlockTests-count.dwg", BlkDwg)
        ExcelOn(MakeBook("BlockTests-count.xlsx"), "Sheet1!C5")
        Dim CntTxt = ""
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecBlokCount)(
                Sub(Frm)
                    ' ObjSel runs the pick before the label is read, so the label reflects the
                    ' three picked inserts.
                    Press(Frm, "ObjSel")
                    CntTxt = Ctl(Of Label)(Frm, "CntLbl").Text
                    Press(Frm, "Accept")
                End Sub)
            Dim CmdLog = RunCommand("XLBLOCKCOUNT", "B1 B2 B3")
            ' Pending 0 checks that the queued form step was used.
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
            Assert.Contains("XL2CADTBC command finished", CmdLog)
        End Using
        ' The label counts distinct blocks and inserts separately: three inserts of two blocks,
        ' DOOR twice and WINDOW once.
        Assert.Contains("(2) Blocks", CntTxt)
        Assert.Contains("(3) Inserts", CntTxt)
        Using Bok As New XLWorkbook(SaveExcel())
            Dim Sht = Bok.Worksheet("Sheet1")
            ' Each row holds a block name and its count; the empty C7 below shows WINDOW is the
            ' last row.
            Assert.Equal({"DOOR", "2"}, RowText(Sht, 5, 3, 2))
            Assert.Equal({"WINDOW", "1"}, RowText(Sht, 6, 3, 2))
            Assert.Equal("", Sht.Cell(7, 3).GetFormattedString)
        End Using
    End Sub

    ''' <summary>
    ''' D4 lies inside both areas: the list from B2 covers B2:D4 and the count from C3 covers C3:D4,
    ''' so each command asks before writing.
    ''' </summary>
    <Fact>
    Public Sub BlockListAndCountAskBeforeOverwritingFilledCells()
        OpenDrawing("BlockTests-overwrite.dwg", BlkDwg)
        ' The list's area (header and two rows, three columns) holds a value: Cancel leaves it.
        Dim BokPth = MakeBook("BlockTests-overwrite.xlsx", "D4", "keep")
        ExcelOn(BokPth, "Sheet1!B2")
        Using DlgDrv As New Dialogs("Cancel")
            Dim CmdLog = RunCommand("XLBLOCKLIST")
            Assert.Equal({"Running this command will overwrite current Excel!"}, DlgDrv.Boxes)
            Assert.Contains("XL2CADTBL command finished", CmdLog)
        End Using
        SaveExcel()
        ' C2 would hold the Name header had the list been written; it stays empty, and D4 still
        ' holds keep.
        Assert.Equal({"", "keep"}, {BookCell(BokPth, "C2"), BookCell(BokPth, "D4")})
        ' The count's area (two rows, two columns) holds it too: OK writes over it.
        ExcelOn(BokPth, "Sheet1!C3")
        Using DlgDrv As New Dialogs("OK")
            DlgDrv.OnForm(Of belsaro.SecBlokCount)(
                Sub(Frm)
                    Press(Frm, "ObjSel")
                    Press(Frm, "Accept")
                End Sub)
            ' Only B1 and B3 are picked, so DOOR and WINDOW each count 1, and the count for WINDOW
            ' lands on D4 in place of keep.
            RunCommand("XLBLOCKCOUNT", "B1 B3")
            Assert.Equal({"Running this command will overwrite current Excel!"}, DlgDrv.Boxes)
        End Using
        SaveExcel()
        Assert.Equal({"DOOR", "1", "WINDOW", "1"}, {BookCell(BokPth, "C3"), BookCell(BokPth, "D3"), BookCell(BokPth, "C4"), BookCell(BokPth, "D4")})
    End Sub

    ''' <summary>
    ''' BlkDwg.Take(9) keeps the layer and both block definitions up to the second ENDBLOCK and
    ''' drops every insert. Model space therefore starts empty, and any insert found later was
    ''' placed by the command.
    ''' </summary>
    <Fact>
    Public Sub BlockPlaceInsertsOneBlockForEachRow()
        OpenDrawing("BlockTests-place.dwg", BlkDwg.Take(9).ToArray)
        ' A row with a block the drawing lacks, and one without its X, are skipped.
        Dim BokPth = MakeBook("BlockTests-place.xlsx",
            "A1", "BLOCK", "B1", "XCOORD", "C1", "YCOORD", "D1", "SCALE", "E1", "ROTATION", "F1", "LAYER", "G1", "COLOR", "H1", "MARK",
            "A2", "DOOR", "B2", 1, "C2", 2, "D2", 2, "E2", 90, "F2", "DOORS", "G2", "RED", "H2", "D7",
            "A3", "WINDOW", "B3", 4, "C3", 5, "D3", 1, "E3", 0, "F3", "0", "G3", 3,
            "A4", "SHED", "B4", 7, "C4", 7,
            "A5", "DOOR", "C5", 8)
        ' The selection A1:H5 takes the header row and four data rows; the header names are what
        ' the dialog matches its presets to.
        ExcelOn(BokPth, "Sheet1!A1:H5")
        Dim FilTxt = ""
        Using DlgDrv As New Dialogs
            OnPlaceRead(DlgDrv,
                Sub(Frm)
                    FilTxt = Ctl(Of Label)(Frm, "SprFil").Text
                    ' X, Y, scale, rotation, layer and colour are preset from the headers.
                    Ctl(Of ComboBox)(Frm, "BlkNam").Text = "[BLOCK]"
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLBLOCKPLACE")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        ' SprFil shows the path of the workbook that holds the selection.
        Assert.Equal(BokPth, FilTxt)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim InsLst = ModelInserts(Trn)
            Assert.Equal({"DOOR", "WINDOW"}, InsLst.Select(Function(InsRef) InsRef.Name))
            With InsLst(0)
                ' Row 2 gives X 1 and Y 2; Z is 0, as the sheet has no Z column.
                Assert.Equal({1.0, 2.0, 0.0}, { .Position.X, .Position.Y, .Position.Z})
                Assert.Equal(2.0, .ScaleFactors.X)
                ' The sheet's 90 is degrees and becomes π/2 radians, compared to six decimal
                ' places.
                Assert.Equal(Math.PI / 2, .Rotation, 6)
                Assert.Equal("DOORS", .Layer)
                ' RED from the COLOR column becomes colour index 1, while WINDOW's numeric 3 is
                ' taken as an index as it stands.
                Assert.Equal(1, .ColorIndex)
                Dim AttRef As AttributeReference = Trn.GetObject(.AttributeCollection(0), OpenMode.ForRead)
                ' The MARK column fills the attribute with the same tag, so D7 replaces the
                ' definition's default text X.
                Assert.Equal({"MARK", "D7"}, {AttRef.Tag, AttRef.TextString})
            End With
            With InsLst(1)
                Assert.Equal({4.0, 5.0, 0.0}, { .Position.X, .Position.Y, .Position.Z})
                ' Scale 1 comes from D3.
                Assert.Equal(1.0, .ScaleFactors.X)
                Assert.Equal(0.0, .Rotation)
                ' Layer 0 comes from F3, which MakeBook is given as the string "0".
                Assert.Equal("0", .Layer)
                Assert.Equal(3, .ColorIndex)
            End With
        End Using
        ' Without a colour column, the typed colour is every row's.
        Using DlgDrv As New Dialogs
            OnPlaceRead(DlgDrv,
                Sub(Frm)
                    Ctl(Of ComboBox)(Frm, "BlkNam").Text = "[BLOCK]"
                    Ctl(Of ComboBox)(Frm, "BlkCol").Text = "5"
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLBLOCKPLACE")
        End Using
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            ' Skip(2) passes over the first run's inserts. The two new ones, again DOOR and WINDOW
            ' from rows 2 and 3, both get colour 5.
            Assert.Equal({5, 5}, ModelInserts(Trn).Skip(2).Select(Function(InsRef) InsRef.ColorIndex))
        End Using
    End Sub

    <Fact>
    Public Sub BlockPlaceWithoutAWorkbookPlacesNothing()
        ' Excel runs without a workbook: the dialog says Excel is not running, and OK places nothing.
        OpenDrawing("BlockTests-nobook.dwg", BlkDwg.Take(9).ToArray)
        ExcelOn()
        Using DlgDrv As New Dialogs
            OnPlaceRead(DlgDrv,
                Sub(Frm)
                    ' Accept comes first, so the not-running box is recorded; Cancel then closes
                    ' the dialog.
                    Press(Frm, "Accept")
                    Press(Frm, "Cancel")
                End Sub)
            RunCommand("XLBLOCKPLACE")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Single(DlgDrv.Boxes)
            Assert.StartsWith("Microsoft Excel file does not appear to be running.", DlgDrv.Boxes(0))
        End Using
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            ' Model space was built from definitions only, so any insert here would have come from
            ' the command.
            Assert.Empty(ModelInserts(Trn))
        End Using
    End Sub

    <Fact>
    Public Sub BlockScanWritesTheInsertsOfEachDrawingToASheetPerBlock()
        ' The second drawing comes back to the sheet DOOR after the first left WINDOW active.
        Dim FstDwg = OpenDrawing("BlockTests-scan1.dwg", BlkDwg)
        ' Take(13) stops before the WINDOW insert, so the second drawing holds only the two DOOR
        ' inserts and adds no WINDOW row.
        Dim SndDwg = OpenDrawing("BlockTests-scan2.dwg", BlkDwg.Take(13).ToArray)
        ' The active drawing has no content lines, so the rows come only from the listed files.
        OpenDrawing("BlockTests-scan.dwg")
        ExcelOn(MakeBook("BlockTests-scan.xlsx"))
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecBlokScan)(
                Sub(Frm)
                    Ctl(Of ListBox)(Frm, "SrcLst").Items.AddRange({SndDwg, FstDwg})
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLBLOCKSCAN")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Using Bok As New XLWorkbook(SaveExcel())
            Dim Door = Bok.Worksheet("DOOR")
            ' Each block gets a sheet named after it. DOOR's header adds a MARK column for its
            ' attribute tag, which WINDOW's lacks, and both end with the drawing name and folder.
            Assert.Equal({"Handle", "Block Name", "X-Value", "Y-Value", "Z-Value", "MARK", "*DWGNAME*", "*DWGPATH*"}, RowText(Door, 1, 1, 8))
            ' The list is sorted: scan1 first. The handle is decimal, its hex form the comment.
            Assert.Equal({"177", "DOOR", "0", "0", "0", "D1", "BlockTests-scan1.dwg", WorkDir}, RowText(Door, 2, 1, 8))
            ' Handle B1 in hex is 11×16+1 = 177 in decimal, the value in the cell. The cell's
            ' comment keeps the hex form B1, and the Block Name cell's comment holds the full
            ' drawing path.
            Assert.Equal("B1", Door.Cell(2, 1).GetComment.Text)
            Assert.Equal(FstDwg, Door.Cell(2, 2).GetComment.Text)
            ' Both drawings give the same handles, 177 and 178, because they were built from the
            ' same lines; rows 3 to 5 leave the path column out of the check.
            Assert.Equal({"178", "DOOR", "5", "0", "0", "D2", "BlockTests-scan1.dwg"}, RowText(Door, 3, 1, 7))
            Assert.Equal({"177", "DOOR", "0", "0", "0", "D1", "BlockTests-scan2.dwg"}, RowText(Door, 4, 1, 7))
            Assert.Equal({"178", "DOOR", "5", "0", "0", "D2", "BlockTests-scan2.dwg"}, RowText(Door, 5, 1, 7))
            Assert.Equal("", Door.Cell(6, 1).GetFormattedString)
            Dim Window = Bok.Worksheet("WINDOW")
            Assert.Equal({"Handle", "Block Name", "X-Value", "Y-Value", "Z-Value", "*DWGNAME*", "*DWGPATH*"}, RowText(Window, 1, 1, 7))
            Assert.Equal({"179", "WINDOW", "9", "1", "0", "BlockTests-scan1.dwg", WorkDir}, RowText(Window, 2, 1, 7))
            ' WINDOW has one row, from scan1, since scan2 has no WINDOW insert.
            Assert.Equal("", Window.Cell(3, 1).GetFormattedString)
        End Using
    End Sub

    <Fact>
    Public Sub BlockScanKeepsToTickedBlocksAndSkipsNewerDrawings()
        Dim OldDwg = OpenDrawing("BlockTests-scanold.dwg", BlkDwg)
        Dim NewDwg = Path.Combine(WorkDir, "BlockTests-scannew.dwg")
        ' BlkDwg's lines are written after an extra first line, and the run reports this file as
        ' an incompatible drawing.
        File.WriteAllLines(NewDwg, {"AC1040"}.Concat(BlkDwg))
        OpenDrawing("BlockTests-scanres.dwg")
        ExcelOn(MakeBook("BlockTests-scanres.xlsx"))
        Dim ResTxt As String() = Nothing
        Dim CmdLog As String
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecBlokScan)(
                Sub(Frm)
                    Ctl(Of ListBox)(Frm, "SrcLst").Items.AddRange({OldDwg, NewDwg})
                    ' Ticking BlkRes and pressing BlkScn fills ResLst with the block names from
                    ' the listed drawings before Accept is pressed.
                    Ctl(Of CheckBox)(Frm, "BlkRes").Checked = True
                    Press(Frm, "BlkScn")
                    Dim ResLst = Ctl(Of CheckedListBox)(Frm, "ResLst")
                    ResTxt = ResLst.Items.Cast(Of String).ToArray
                    ' Only WINDOW is ticked, so only a WINDOW sheet is written.
                    ResLst.SetItemChecked(ResLst.Items.IndexOf("WINDOW"), True)
                    Press(Frm, "Accept")
                End Sub)
            CmdLog = RunCommand("XLBLOCKSCAN")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        ' The newer drawing is named on the command line, by the list scan and by the run.
        Assert.Equal(2, CmdLog.Split({"[BlockTests-scannew.dwg] Incompatible Drawing!"}, StringSplitOptions.None).Length - 1)
        ' ResLst offered both block names, in the order DOOR then WINDOW.
        Assert.Equal({"DOOR", "WINDOW"}, ResTxt)
        Using Bok As New XLWorkbook(SaveExcel())
            ' Sheet1 remains and the WINDOW sheet comes before it; no DOOR sheet is made.
            Assert.Equal({"WINDOW", "Sheet1"}, Bok.Worksheets.Select(Function(Sht) Sht.Name))
            ' 179 is hex B3, the WINDOW insert of the readable drawing; the incompatible file adds
            ' no row.
            Assert.Equal({"179", "WINDOW"}, RowText(Bok.Worksheet("WINDOW"), 2, 1, 2))
        End Using
    End Sub

End Class
