Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports AcadStandIn
Imports Autodesk.AutoCAD.DatabaseServices
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' The jobs on many drawings and the console add-in: AcCoreConsole with XLSUPP-AC15.dll (the update
''' of one drawing, TESTXL), XLDWGUPDATE, XLAUDIT and XLPATHREPLACE, each on drawings and workbooks of
''' its own. A linked drawing is written by hand: a block named after the range, inserted in model
''' space with the link xdata.
''' </summary>
<Collection("Host")>
Public Class BatchTests

    ''' <summary>
    ''' Writes a workbook whose range A1:B2 of Sheet1 is named RngNam, with the cells given.
    ''' </summary>
    Private Shared Function LinkBook(FilNam As String, RngNam As String, ParamArray Cells As Object()) As String
        ' MakeBook writes the cells first. The workbook is then reopened with ClosedXML only to
        ' add the name, so the name covers A1:B2 whatever cells were given; a book with just A1
        ' still gets a two-by-two range.
        Dim BokPth = MakeBook(FilNam, Cells)
        Using Bok As New XLWorkbook(BokPth)
            Bok.DefinedNames.Add(RngNam, "Sheet1!$A$1:$B$2")
            Bok.Save()
        End Using
        Return BokPth
    End Function

    ''' <summary>
    ''' The lines of a drawing with one link of RngNam to BokPth, stored at OrgDat: the block holds a
    ''' line that the workbook never draws.
    ''' </summary>
    Private Shared Function LinkLines(RngNam As String, BokPth As String, OrgDat As Date) As String()
        ' The xdata strings are, in order: a version, the workbook path, an option (0 here; the
        ' list test turns it to 1), the range name, the stored workbook time, a defaults entry and
        ' a number. ReadLink takes index 5 as the time and index 2 as the path, because the 1001
        ' application name is element 0.
        Return {"REGAPP name=DSTP_BELSARO",
                $"BLOCK name={RngNam} origin=0,0,0",
                "LINE from=0,0 to=1000,1000",
                "ENDBLOCK",
                $"INSERT block={RngNam} at=10,20",
                $"XDATA 1001=DSTP_BELSARO 1000=6.00 1000=""{BokPth}"" 1000=0 1000={RngNam} 1000=""{OrgDat}"" 1000=!defaults 1000=1.000000"}
    End Function

    ''' <summary>Writes a drawing in the stand-in's format without opening it.</summary>
    Private Shared Function WriteDrawing(FilNam As String, DwgLns As String(), Optional VerTag As String = "AC1032") As String
        Start()
        ' When FilNam is a rooted path, as for the folder test's drawings, Path.Combine returns it
        ' unchanged, so the file lands in that folder rather than directly in WorkDir.
        Dim DwgPth = Path.Combine(WorkDir, FilNam)
        ' The version tag is the file's first line, ahead of the entity lines. Passing AC1040
        ' gives the drawings that the dialogs report as incompatible, while AC1027 still gets
        ' read.
        File.WriteAllLines(DwgPth, {VerTag}.Concat(DwgLns))
        Return DwgPth
    End Function

    ''' <summary>
    ''' What a saved drawing's link holds: its block's texts and lines, and the stored workbook time.
    ''' </summary>
    Private Shared Function ReadLink(DwgPth As String, RngNam As String) As (Texts As List(Of String), Lines As Integer, OrgDat As String, FilLnk As String)
        ' A database with no default content, filled from the saved file, shows the state on disk
        ' rather than the drawing open in the host; FileShare.ReadWrite lets it read a file that
        ' another process may still hold.
        Using DwgDbs As New Database(False, True)
            DwgDbs.ReadDwgFile(DwgPth, FileShare.ReadWrite, False, "")
            Using Trn = DwgDbs.TransactionManager.StartTransaction
                Dim BlkTbl As BlockTable = Trn.GetObject(DwgDbs.BlockTableId, OpenMode.ForRead)
                ' The block is looked up by the range name, since LinkLines names the block after
                ' the range.
                Dim BlkRec As BlockTableRecord = Trn.GetObject(BlkTbl(RngNam), OpenMode.ForRead)
                Dim BlkEnts = BlkRec.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).ToList
                Dim MdlSpc As BlockTableRecord = Trn.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(DwgDbs), OpenMode.ForRead)
                ' Each drawing written by LinkLines holds one insert in model space, so the first
                ' block reference found is the link.
                Dim BlkRef = MdlSpc.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).OfType(Of BlockReference).First
                Dim LnkVal = BlkRef.GetXDataForApplication("DSTP_BELSARO").AsArray.Select(Function(v) CStr(v.Value)).ToArray
                ' LinkLines puts exactly one line in the block. A count of 1 means the block was
                ' left as written, 0 that it was redrawn from the workbook, whose cells then show
                ' up as MText contents.
                Return (BlkEnts.OfType(Of MText).Select(Function(m) m.Contents).ToList, BlkEnts.OfType(Of Line).Count, LnkVal(5), LnkVal(2))
            End Using
        End Using
    End Function

    ''' <summary>The workbook time as the link stores it: to the second.</summary>
    Private Shared Function BookTime(BokPth As String) As Date
        ' Going through ToString drops the part below the second, so 07:08:09.734 becomes
        ' 07:08:09. That lets it equal a time written as text into the xdata and parsed back with
        ' CDate.
        Return CDate(File.GetLastWriteTime(BokPth).ToString)
    End Function

    ''' <summary>
    ''' Answers a file dialog as a person types in its name box: one name, or several in quotes.
    ''' </summary>
    Private Shared Sub PickFiles(Frm As Form, ParamArray FilNms As String())
        ' The name box is the dialog's first ComboBox that accepts typed text. Several names are
        ' each quoted and joined by spaces, so a.dwg and b.dwg become "a.dwg" "b.dwg".
        Dim NamBox = Frm.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        NamBox.Text = If(FilNms.Length = 1, FilNms(0), String.Join(" ", FilNms.Select(Function(f) """" & f & """")))
        ' Clicking the accept button commits the typed names as the user's OK would.
        CType(Frm.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>Answers a folder dialog with the folder given.</summary>
    Private Shared Sub PickFolder(Frm As Form, DirPth As String)
        ' The folder dialog form keeps its FolderBrowserDialog in a private field named owner,
        ' read by reflection so SelectedPath can be set before accepting. If that field is absent,
        ' GetField returns Nothing and the GetValue call fails.
        Dim DlgObj = CType(Frm.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Frm), FolderBrowserDialog)
        DlgObj.SelectedPath = DirPth
        CType(Frm.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a step that opens a file or folder dialog (a button pressed), and answers that dialog when
    ''' it shows; returns when it has closed.
    ''' </summary>
    Private Shared Sub PressAndPick(Open As Action, Pick As Action(Of Form))
        ' The Windows Forms timer ticks on the UI thread while Open waits inside the modal
        ' dialog's message loop, so polling every 100 ms finds the dialog once it shows.
        Using Tmr As New Timer With {.Interval = 100}
            AddHandler Tmr.Tick,
                Sub()
                    ' Only a visible form whose type is named DialogForm counts, so the test's own
                    ' dialog under it is never picked.
                    Dim DlgFrm = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name = "DialogForm")
                    If DlgFrm Is Nothing Then Return
                    ' Stopping the timer before Pick keeps a later tick from answering the same
                    ' dialog a second time.
                    Tmr.Stop()
                    Pick(DlgFrm)
                End Sub
            Tmr.Start()
            ' Open returns only after the dialog has closed; the timer is then disposed by the
            ' Using block.
            Open()
        End Using
    End Sub

    ''' <summary>The rows of the update dialog's grid: marked, drawing, results.</summary>
    Private Shared Function GridRows(Frm As Form) As List(Of (Marked As Boolean, Drawing As String, Results As String))
        ' Cell 0 is the mark check box, cell 1 the drawing path and cell 2 the result text.
        Return Ctl(Of DataGridView)(Frm, "ResGrd").Rows.Cast(Of DataGridViewRow).
            Select(Function(r) (CBool(r.Cells(0).Value), CStr(r.Cells(1).Value), CStr(r.Cells(2).Value))).ToList
    End Function

    ''' <summary>Clicks a button of a dialog's tool bar, by their names.</summary>
    Private Shared Sub PressTool(Frm As Form, BarNam As String, BtnNam As String)
        ' The item is found by its Name among that strip's items.
        Ctl(Of ToolStrip)(Frm, BarNam).Items(BtnNam).PerformClick()
    End Sub

    ''' <summary>The rows of a grid of check box and name: the names checked, then those not.</summary>
    Private Shared Function Checks(Frm As Form, GrdNam As String) As (Checked As String(), Unchecked As String())
        ' The rows are listed once so both filters walk the same rows. Each row lands in exactly
        ' one of the two arrays, by its cell 0 check box, and gives its cell 1 name.
        Dim GrdRows = Ctl(Of DataGridView)(Frm, GrdNam).Rows.Cast(Of DataGridViewRow).ToList
        Return (GrdRows.Where(Function(r) CBool(r.Cells(0).Value)).Select(Function(r) CStr(r.Cells(1).Value)).ToArray,
                GrdRows.Where(Function(r) Not CBool(r.Cells(0).Value)).Select(Function(r) CStr(r.Cells(1).Value)).ToArray)
    End Function

    ''' <summary>Runs bin/AcCoreConsole.exe with a script; returns what it printed.</summary>
    Private Shared Function RunConsole(ScrNam As String, ParamArray ScrLns As String()) As String
        Start()
        Dim ScrPth = Path.Combine(WorkDir, ScrNam)
        ' The lines are joined by carriage returns and end with one more, so the last command,
        ' QUIT, is entered too.
        File.WriteAllText(ScrPth, String.Join(vbCr, ScrLns) & vbCr)
        Dim ExePth = Path.Combine(Host.Folder, "AcCoreConsole.exe")
        ' The console runs under mono with standard output redirected, and /s names the script to
        ' run.
        Using ConPrc = Process.Start(New ProcessStartInfo("mono", $"""{ExePth}"" /s ""{ScrPth}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Reading all output before WaitForExit keeps a full pipe from stalling the child. The
            ' wait after that is capped at 60 seconds.
            Dim OutTxt = ConPrc.StandardOutput.ReadToEnd
            ConPrc.WaitForExit(60000)
            Return OutTxt
        End Using
    End Function

    ''' <summary>
    ''' A link stored ten minutes before the workbook's file time is stale. The console update
    ''' redraws its block: the placeholder line goes, the cells' texts appear, and the stored time
    ''' becomes the workbook's.
    ''' </summary>
    <Fact>
    Public Sub ConsoleRedrawsAStaleLinkAndSaves()
        ExcelOn()
        Dim BokPth = LinkBook("BatchTests-console.xlsx", "BELSARO_CON", "A1", "Part", "B1", "Qty", "A2", "Bolt", "B2", 4)
        Dim DwgPth = WriteDrawing("BatchTests-console.dwg", LinkLines("BELSARO_CON", BokPth, BookTime(BokPth).AddMinutes(-10)))
        Dim OutTxt = RunConsole("BatchTests-console.scr", $"_.OPEN ""{DwgPth}""", $"_.NETLOAD ""{Path.Combine(Host.Folder, "XLSUPP-AC15.dll")}""", "_.QSAVE", "_.QUIT")
        Assert.Contains("DS> AlreMex BELSARO 15.0", OutTxt)
        ' The add-in's message for the opened drawing is checked in a .tmp file beside the
        ' drawing, not in the console output.
        Assert.StartsWith("DS> BELSARO Update Complete ... ", File.ReadAllText(Path.ChangeExtension(DwgPth, ".tmp")))
        Dim LnkDat = ReadLink(DwgPth, "BELSARO_CON")
        Assert.Equal(0, LnkDat.Lines)
        Assert.Contains(LnkDat.Texts, Function(t) t.EndsWith("Bolt"))
        Assert.Contains(LnkDat.Texts, Function(t) t.EndsWith("4"))
        Assert.Equal(BookTime(BokPth), CDate(LnkDat.OrgDat))
    End Sub

    ''' <summary>
    ''' Both drawings keep their one line. The first does because its stored time equals the
    ''' workbook's time; the second because its workbook path does not exist. Each case leaves a
    ''' one-line message in its own .tmp file.
    ''' </summary>
    <Fact>
    Public Sub ConsoleSkipsAnUnchangedLinkAndReportsAMissingWorkbook()
        Dim BokPth = LinkBook("BatchTests-conskip.xlsx", "BELSARO_SKP", "A1", "Part")
        Dim UncPth = WriteDrawing("BatchTests-conskip-unchanged.dwg", LinkLines("BELSARO_SKP", BokPth, BookTime(BokPth)))
        Dim MisBok = Path.Combine(WorkDir, "BatchTests-conskip-missing.xlsx")
        Dim MisPth = WriteDrawing("BatchTests-conskip-missing.dwg", LinkLines("BELSARO_SKP", MisBok, BookTime(BokPth).AddMinutes(-10)))
        Dim AddIn = Path.Combine(Host.Folder, "XLSUPP-AC15.dll")
        ' There is one console run per drawing, with the same script name rewritten each time,
        ' since each script opens a single drawing.
        For Each DwgPth In {UncPth, MisPth}
            RunConsole("BatchTests-conskip.scr", $"_.OPEN ""{DwgPth}""", $"_.NETLOAD ""{AddIn}""", "_.QSAVE", "_.QUIT")
            Assert.Equal(1, ReadLink(DwgPth, "BELSARO_SKP").Lines)
        Next
        Assert.Equal("DS> Link [BELSARO_SKP] Appears Unchanged, Skipped.", File.ReadAllText(Path.ChangeExtension(UncPth, ".tmp")))
        Assert.Equal($"DS> File [{MisBok}] Not Found !!!", File.ReadAllText(Path.ChangeExtension(MisPth, ".tmp")))
    End Sub

    <Fact>
    Public Sub TestxlAnswersInTheConsole()
        ' TESTXL needs no drawing; the script only loads the add-in and runs the command.
        Dim OutTxt = RunConsole("BatchTests-testxl.scr", $"_.NETLOAD ""{Path.Combine(Host.Folder, "XLSUPP-AC15.dll")}""", "TESTXL", "_.QUIT")
        Assert.Contains("DS> Alive in the CoreConsole !!!", OutTxt)
    End Sub

    <Fact>
    Public Sub DwgUpdateMarksStaleDrawingsAndUpdatesThemInTheConsole()
        ExcelOn()
        Dim BokPth = LinkBook("BatchTests-dwgupd.xlsx", "BELSARO_UPD", "A1", "Part", "B1", "Qty", "A2", "Nut", "B2", 12)
        Dim StaPth = WriteDrawing("BatchTests-dwgupd-stale.dwg", LinkLines("BELSARO_UPD", BokPth, BookTime(BokPth).AddMinutes(-10)))
        Dim CurPth = WriteDrawing("BatchTests-dwgupd-current.dwg", LinkLines("BELSARO_UPD", BokPth, BookTime(BokPth)))
        Dim Found As List(Of (Marked As Boolean, Drawing As String, Results As String)) = Nothing
        Dim Done As List(Of (Marked As Boolean, Drawing As String, Results As String)) = Nothing
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriDwgUpdate)(
                Sub(Frm)
                    ' AddFil opens a file dialog that takes both drawings at once. StaStp then
                    ' scans them and marks the stale ones, and UpdRes updates the marked rows.
                    PressAndPick(Sub() Press(Frm, "AddFil"), Sub(Dlg) PickFiles(Dlg, StaPth, CurPth))
                    Press(Frm, "StaStp")
                    Found = GridRows(Frm)
                    Press(Frm, "UpdRes")
                    Done = GridRows(Frm)
                    Frm.Close()
                End Sub)
            RunCommand("XLDWGUPDATE")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        ' Only the stale drawing is marked; the one whose stored time equals the workbook's time
        ' is listed but left unmarked.
        Assert.Equal({(False, CurPth), (True, StaPth)}, Found.Select(Function(r) (r.Marked, r.Drawing)))
        Assert.StartsWith("DS> BELSARO Update Complete ... ", Done.Single(Function(r) r.Drawing = StaPth).Results)
        ' An unmarked drawing is not touched by the update, so its result text stays empty and its
        ' block keeps the line.
        Assert.Equal("", Done.Single(Function(r) r.Drawing = CurPth).Results)
        Dim StaLnk = ReadLink(StaPth, "BELSARO_UPD")
        Assert.Equal(0, StaLnk.Lines)
        Assert.Contains(StaLnk.Texts, Function(t) t.EndsWith("Nut"))
        Assert.Equal(BookTime(BokPth), CDate(StaLnk.OrgDat))
        Assert.Equal(1, ReadLink(CurPth, "BELSARO_UPD").Lines)
        ' After an update run from this dialog, no .tmp file remains beside the drawing, unlike
        ' the plain console runs above.
        Assert.False(File.Exists(Path.ChangeExtension(StaPth, ".tmp")))
    End Sub

    <Fact>
    Public Sub DwgUpdateListsAFolderAndAListFileAndMarksOnlyStaleOpenLinksOfSupportedDrawings()
        Dim BokPth = LinkBook("BatchTests-dwglst.xlsx", "BELSARO_LST", "A1", "Part")
        Dim OldDat = BookTime(BokPth).AddMinutes(-10)
        ' In a folder and its subfolder: a link whose option is 1 is not updated, a newer format is not read.
        Dim FolPth = Path.Combine(WorkDir, "BatchTests-dwgfol")
        Directory.CreateDirectory(Path.Combine(FolPth, "sub"))
        ' Replacing " 1000=0 " turns the option that follows the workbook path into 1, giving a
        ' link that the scan leaves unmarked.
        Dim LckPth = WriteDrawing(Path.Combine(FolPth, "locked.dwg"), LinkLines("BELSARO_LST", BokPth, OldDat).Select(Function(l) l.Replace(" 1000=0 ", " 1000=1 ")).ToArray)
        Dim NewPth = WriteDrawing(Path.Combine(FolPth, "sub", "newer.dwg"), LinkLines("BELSARO_LST", BokPth, OldDat), "AC1040")
        ' In a list file: a name without a folder is the list file's neighbour; a missing workbook can't be updated.
        Dim StaPth = WriteDrawing("BatchTests-dwglst-stale.dwg", LinkLines("BELSARO_LST", BokPth, OldDat))
        ' Appending .gone yields a workbook path that does not exist.
        Dim MisPth = WriteDrawing("BatchTests-dwglst-missing.dwg", LinkLines("BELSARO_LST", BokPth & ".gone", OldDat))
        Dim LstPth = Path.Combine(WorkDir, "BatchTests-dwglst.txt")
        ' The stale drawing is listed by bare file name and found beside the list file, as both
        ' sit in WorkDir; the missing one is listed by full path.
        File.WriteAllLines(LstPth, {Path.GetFileName(StaPth), MisPth})
        Dim Found As List(Of (Marked As Boolean, Drawing As String, Results As String)) = Nothing
        Dim CmdLog As String
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriDwgUpdate)(
                Sub(Frm)
                    ' IncSub is set before the folder is added, so newer.dwg in the sub folder is
                    ' listed as well.
                    Ctl(Of CheckBox)(Frm, "IncSub").Checked = True
                    PressAndPick(Sub() Press(Frm, "AddFol"), Sub(Dlg) PickFolder(Dlg, FolPth))
                    PressAndPick(Sub() Press(Frm, "AddLst"), Sub(Dlg) PickFiles(Dlg, LstPth))
                    Press(Frm, "StaStp")
                    Found = GridRows(Frm)
                    Frm.Close()
                End Sub)
            CmdLog = RunCommand("XLDWGUPDATE")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        ' Of the four drawings listed, only the stale one is marked; the locked, newer and missing
        ' ones stay unmarked for the reasons set up above.
        Assert.Equal({(False, LckPth), (False, NewPth), (False, MisPth), (True, StaPth)}, Found.Select(Function(r) (r.Marked, r.Drawing)))
        Assert.Contains("[newer.dwg] Incompatible Drawing!", CmdLog)
    End Sub

    <Fact>
    Public Sub AuditFindsUnusedNamesOfTheCurrentDrawingAndDeletesThem()
        Dim BokPth = LinkBook("BatchTests-audit.xlsx", "BELSARO_AUA", "A1", "Part", "B2", 1)
        Using Bok As New XLWorkbook(BokPth)
            ' BELSARO_AUB has the same prefix but no drawing links it, and Other lacks the prefix.
            ' So AUB is the one name offered for deletion.
            Bok.DefinedNames.Add("BELSARO_AUB", "Sheet1!$A$4:$B$5")
            Bok.DefinedNames.Add("Other", "Sheet1!$D$1")
            Bok.Save()
        End Using
        OpenDrawing("BatchTests-audit.dwg", LinkLines("BELSARO_AUA", BokPth, BookTime(BokPth)))
        ExcelOn(BokPth, "Sheet1!A1")
        Dim Found As (Checked As String(), Unchecked As String()) = Nothing
        Dim LnkNms As String() = Nothing
        Dim CmdLog As String
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriAuditLinks)(
                Sub(Frm)
                    ' DwgCur reads the links of the current drawing. Its one link, BELSARO_AUA, is
                    ' listed in DwgGrd and left unchecked in XlsGrd.
                    PressTool(Frm, "DwgBar", "DwgCur")
                    Found = Checks(Frm, "XlsGrd")
                    LnkNms = Ctl(Of DataGridView)(Frm, "DwgGrd").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray
                    Press(Frm, "Accept")
                End Sub)
            CmdLog = RunCommand("XLAUDIT", "ALL")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Assert.Equal({"BELSARO_AUB"}, Found.Checked)
        Assert.Equal({"BELSARO_AUA"}, Found.Unchecked)
        Assert.Equal({"BELSARO_AUA"}, LnkNms)
        ' The name is deleted in the running Excel's workbook, so the command asks for a save; the
        ' file on disk loses the name only with the save below.
        Assert.Contains("DS> Save Excel Spreadsheet to Commit (1) Deleted Ranges !!!", CmdLog)
        ' The name is gone from Excel's workbook, as a save then shows.
        CreateObject("Excel.Application").ActiveWorkbook.Save()
        Using Bok As New XLWorkbook(BokPth)
            ' The names are sorted before comparing, so the order of DefinedNames does not matter.
            Assert.Equal({"BELSARO_AUA", "Other"}, Bok.DefinedNames.Select(Function(n) n.Name).OrderBy(Function(n) n))
        End Using
    End Sub

    <Fact>
    Public Sub AuditReadsTheLinksOfChosenSupportedDrawings()
        Dim BokPth = LinkBook("BatchTests-auditsel.xlsx", "BELSARO_ASA", "A1", "Part")
        Using Bok As New XLWorkbook(BokPth)
            Bok.DefinedNames.Add("BELSARO_ASB", "Sheet1!$A$4:$B$5")
            Bok.Save()
        End Using
        ' An older format is read; a newer one is not, so the name it links stays unused.
        Dim OldPth = WriteDrawing("BatchTests-auditsel-older.dwg", LinkLines("BELSARO_ASA", BokPth, BookTime(BokPth)), "AC1027")
        Dim NewPth = WriteDrawing("BatchTests-auditsel-newer.dwg", LinkLines("BELSARO_ASB", BokPth, BookTime(BokPth)), "AC1040")
        ExcelOn(BokPth, "Sheet1!A1")
        Dim Found As (Checked As String(), Unchecked As String()) = Nothing
        Dim CmdLog As String
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriAuditLinks)(
                Sub(Frm)
                    ' DwgSel takes the drawings through a file dialog, and by the time
                    ' PressAndPick returns the grid has been filled.
                    PressAndPick(Sub() PressTool(Frm, "DwgBar", "DwgSel"), Sub(Dlg) PickFiles(Dlg, OldPth, NewPth))
                    Found = Checks(Frm, "XlsGrd")
                    Frm.Close()
                End Sub)
            CmdLog = RunCommand("XLAUDIT")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        Assert.Equal({"BELSARO_ASB"}, Found.Checked)
        Assert.Equal({"BELSARO_ASA"}, Found.Unchecked)
        Assert.Contains("[BatchTests-auditsel-newer.dwg] Incompatible Drawing!", CmdLog)
    End Sub

    <Fact>
    Public Sub PathReplaceRewritesLinkedPathsAndSavesTheChangedDrawings()
        Dim OldDir = Path.Combine(WorkDir, "BatchTests-old"), NewDir = Path.Combine(WorkDir, "BatchTests-new")
        ' A fixed time in whole minutes survives the text round trip through the xdata exactly.
        Dim OrgDat = New Date(2024, 5, 6, 7, 8, 0)
        Dim LnkPth = WriteDrawing("BatchTests-pathrep-linked.dwg", LinkLines("BELSARO_REP", Path.Combine(OldDir, "book.xlsx"), OrgDat))
        Dim PlnPth = WriteDrawing("BatchTests-pathrep-plain.dwg", {"LINE from=0,0 to=1,1"})
        Dim DwgTim = New Date(2024, 1, 2, 3, 4, 5)
        ' The linked drawing's file time is set to a known value, so the test can check that the
        ' rewrite keeps it.
        File.SetLastWriteTime(LnkPth, DwgTim)
        ' Both texts are kept to compare with the backup and with the plain drawing afterwards.
        Dim LnkTxt = File.ReadAllText(LnkPth), PlnTxt = File.ReadAllText(PlnPth)
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecPathReplace)(
                Sub(Frm)
                    PressAndPick(Sub() Press(Frm, "AddFiles"), Sub(Dlg) PickFiles(Dlg, LnkPth, PlnPth))
                    ' A linked path under OldDir is rewritten to the same relative path under
                    ' NewDir, so OldDir's book.xlsx becomes NewDir's book.xlsx.
                    Ctl(Of TextBox)(Frm, "PthOld").Text = OldDir
                    Ctl(Of TextBox)(Frm, "PthNew").Text = NewDir
                    Press(Frm, "StartStop")
                    Frm.Close()
                End Sub)
            RunCommand("XLPATHREPLACE")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Dim LnkDat = ReadLink(LnkPth, "BELSARO_REP")
        Assert.Equal(Path.Combine(NewDir, "book.xlsx"), LnkDat.FilLnk)
        ' Only the path changes; the stored workbook time is kept.
        Assert.Equal(OrgDat, CDate(LnkDat.OrgDat))
        ' The drawing keeps its file time, and its former self is the backup.
        Assert.Equal(DwgTim, File.GetLastWriteTime(LnkPth))
        Assert.Equal(LnkTxt, File.ReadAllText(Path.ChangeExtension(LnkPth, "bak")))
        ' The drawing with no link is neither rewritten nor backed up.
        Assert.Equal(PlnTxt, File.ReadAllText(PlnPth))
        Assert.False(File.Exists(Path.ChangeExtension(PlnPth, "bak")))
    End Sub

End Class
