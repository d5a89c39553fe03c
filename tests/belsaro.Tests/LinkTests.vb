Imports System.IO
Imports System.Windows.Forms
Imports AcadStandIn
Imports Autodesk.AutoCAD.DatabaseServices
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' Links between Excel ranges and blocks: create, update, properties and launch, each started from
''' its command on a drawing and a workbook of its own.
''' </summary>
<Collection("Host")>
Public Class LinkTests

    ''' <summary>
    ''' A file of this class's folder in the tests' folder, so that its style files are listed for
    ''' its drawings only.
    ''' </summary>
    Private Shared Function Mine(FilNam As String) As String
        ' The folder is created under WorkDir before anything is written into it, but the path
        ' returned stays relative. Where a test needs the full path, as for the absent workbook or
        ' the extra style file, it combines the result with WorkDir itself.
        Directory.CreateDirectory(Path.Combine(WorkDir, "LinkTests"))
        Return Path.Combine("LinkTests", FilNam)
    End Function

    ''' <summary>
    ''' A window titled as acad.exe's main window is, which the code brings back in front with
    ''' AppActivate(Caption) (Mono's AppActivate looks among the process's own forms).
    ''' </summary>
    Private Shared Function MainWindow() As Form
        ' The form is shown modeless so the test carries on at once. Each caller holds it in a
        ' Using block, so the window closes when that block ends.
        Dim MainFrm As New Form With {.Text = Host.Caption, .ShowInTaskbar = False}
        MainFrm.Show()
        Return MainFrm
    End Function

    ''' <summary>
    ''' Opens a drawing holding linked blocks, each given as handle, workbook, range name (also the
    ''' block's name) and stored file time: a block drawn with the text Old, inserted down the Y axis,
    ''' with the link xdata of the style !defaults at scale 1.
    ''' </summary>
    Private Shared Sub OpenLinked(DwgNam As String, ParamArray Links As String())
        Dim DwgLns As New List(Of String)
        ' Wraps a value in quotes and doubles any quote inside it, so that paths and stored times
        ' containing spaces stay one xdata value. For example, ab"c becomes "ab""c".
        Dim Quo = Function(t As String) """" & t.Replace("""", """""") & """"
        ' Links is flat, in groups of four: handle, workbook, range name and stored time. Every
        ' block definition is written before any insert that names it.
        For LnkIdx = 0 To Links.Length - 1 Step 4
            DwgLns.Add("BLOCK name=" & Links(LnkIdx + 2))
            DwgLns.Add("MTEXT at=0,0 height=1 text=Old")
            DwgLns.Add("ENDBLOCK")
        Next
        For LnkIdx = 0 To Links.Length - 1 Step 4
            ' LnkIdx steps by 4, so the second link lands at 0,-200 and the third at 0,-400. Each
            ' block therefore sits apart from the others.
            DwgLns.Add($"INSERT h={Links(LnkIdx)} block={Links(LnkIdx + 2)} at=0,{-50 * LnkIdx}")
            ' LinkOf drops the application name, so in its result index 1 is the workbook, 2 is
            ' the "0" lock value, 3 is the range name and 4 is the stored time. The tests read and
            ' compare these indices.
            DwgLns.Add($"XDATA 1001=DSTP_BELSARO 1000=6.00 1000={Quo(Links(LnkIdx + 1))} 1000=0 1000={Links(LnkIdx + 2)} 1000={Quo(Links(LnkIdx + 3))} 1000=!defaults 1000=1.000000")
        Next
        ' The drawing holds only these blocks and inserts. The tests find each insert by the
        ' handle given here.
        OpenDrawing(DwgNam, DwgLns.ToArray)
    End Sub

    ''' <summary>A workbook of parts, with the names given as name and address.</summary>
    Private Shared Function PartsBook(FilNam As String, ParamArray RngNms As String()) As String
        ' Pairs of address and value. A named A1:B2 draws the four texts Part, Qty, Bolt and 4,
        ' while a named D1:D2 draws Size and M8, which is what the update tests expect.
        Dim BokPth = MakeBook(FilNam, "A1", "Part", "B1", "Qty", "A2", "Bolt", "B2", 4, "D1", "Size", "D2", "M8")
        Using Bok As New XLWorkbook(BokPth)
            ' Names also come in pairs of name and address. They are added only after MakeBook has
            ' written the cells, and Save writes them back to the same file.
            For RngIdx = 0 To RngNms.Length - 1 Step 2
                Bok.DefinedNames.Add(RngNms(RngIdx), RngNms(RngIdx + 1))
            Next
            Bok.Save()
        End Using
        Return BokPth
    End Function

    ''' <summary>The insert of a handle, and the texts of its block (without their format codes).</summary>
    Private Shared Function Linked(Trn As Transaction, HndTxt As String) As (BlkRef As BlockReference, Texts As String())
        ' The handle text is read as hexadecimal, so "A1" is handle 161. The lookup passes False,
        ' so it does not create an id for a handle that is absent.
        Dim BlkRef As BlockReference = Trn.GetObject(ActiveDb.GetObjectId(False, New Handle(Convert.ToInt64(HndTxt, 16)), 0), OpenMode.ForRead)
        Dim BlkRec As BlockTableRecord = Trn.GetObject(BlkRef.BlockTableRecord, OpenMode.ForRead)
        ' Each MText's contents are cut after the first semicolon to drop a leading format code,
        ' e.g. \A1;Bolt gives Bolt. A text without a semicolon, such as Old, comes back whole,
        ' because IndexOf gives -1 and Substring(0) keeps everything.
        Return (BlkRef, BlkRec.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).OfType(Of MText).
            Select(Function(m) m.Contents.Substring(m.Contents.IndexOf(";"c) + 1)).ToArray)
    End Function

    ''' <summary>The link xdata of an insert: its values after the application name.</summary>
    Private Shared Function LinkOf(BlkRef As BlockReference) As String()
        ' The buffer is disposed on return. An insert without this application's xdata gives
        ' Nothing, which callers would meet as a null array.
        Using ResBuf = BlkRef.GetXDataForApplication("DSTP_BELSARO")
            If ResBuf Is Nothing Then Return Nothing
            ' Skip(1) removes the 1001 application-name entry, so the values start at the stored
            ' number "6.00".
            Return ResBuf.AsArray.Skip(1).Select(Function(v) CStr(v.Value)).ToArray
        End Using
    End Function

    ''' <summary>The inserts of model space.</summary>
    Private Shared Function Inserts(Trn As Transaction) As List(Of BlockReference)
        ' This reads model space explicitly rather than the current space, so inserts placed there
        ' are found whichever space is active.
        Dim MdlSpc As BlockTableRecord = Trn.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(ActiveDb), OpenMode.ForRead)
        Return MdlSpc.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).OfType(Of BlockReference).ToList
    End Function

    <Fact>
    Public Sub CreateDrawsTheSelectionIntoALinkedBlock()
        Dim DwgPth = OpenDrawing(Mine("LinkTests-create.dwg"))
        Dim BokPth = MakeBook(Mine("LinkTests-create.xlsx"), "A1", "Part", "B1", "Qty", "A2", "Bolt", "B2", 4, "A3", "Nut", "B3", 12)
        ' A style beside the drawing: half scale, texts on a layer of their own.
        Dim StyLns = File.ReadAllLines(Path.Combine(Host.Folder, "Data", "!defaults.XSF"))
        ' In the style file each key is on its own line with its value on the next, so IndexOf
        ' plus one is the value's line.
        StyLns(Array.IndexOf(StyLns, "PntScale") + 1) = "0.50"
        StyLns(Array.IndexOf(StyLns, "TextLayer") + 1) = "LinkTests-Text"
        ' The file is named LinkTests and written to the drawing's own folder, which is why the
        ' dialog lists it beside !defaults (checked below).
        File.WriteAllLines(Path.Combine(Path.GetDirectoryName(DwgPth), "LinkTests.XSF"), StyLns)
        ' Selecting A1:B3 is what yields the "(3) Rows x (2) Columns" size shown by the dialog.
        ExcelOn(BokPth, "Sheet1!A1:B3")
        ' The handler fills these while the dialog is open. They are asserted only after
        ' RunCommand returns, once the form is gone.
        Dim FilTxt = "", SizTxt = "", RngTxt = "", StaTxt = "", SclTxt = "", StyNms As String() = Nothing
        ' The handler must be registered before RunCommand opens the dialog. MainWindow gives
        ' AppActivate a window to bring back once the pick is done.
        Using DlgDrv As New Dialogs, MainWnd = MainWindow()
            DlgDrv.OnForm(Of belsaro.PriCreateNew)(
                Sub(Frm)
                    FilTxt = Ctl(Of Label)(Frm, "ConFil").Text
                    SizTxt = Ctl(Of Label)(Frm, "SelAre").Text
                    RngTxt = Ctl(Of Label)(Frm, "ConRng").Text
                    StaTxt = Ctl(Of Label)(Frm, "StaRng").Text
                    StyNms = Ctl(Of ComboBox)(Frm, "StyLst").Items.Cast(Of String).ToArray
                    ' Picking the style first is what makes the scale box show that style's 0.50,
                    ' read on the next line.
                    Ctl(Of ComboBox)(Frm, "StyLst").Text = "LinkTests"
                    SclTxt = Ctl(Of TextBox)(Frm, "SclFac").Text
                    ' InsPik hands control to the command's point prompt, which RunCommand answers
                    ' with 10,20. That point is asserted as the insert's position.
                    Press(Frm, "InsPik")
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLCREATE", "10,20")
            ' Pending at 0 shows the handler ran, and no message box was raised along the way.
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Assert.Equal(BokPth, FilTxt)
        Assert.Equal("(3) Rows x (2) Columns", SizTxt)
        Assert.StartsWith("BELSARO_", RngTxt)
        Assert.Equal("Range Will Be Created !!!", StaTxt)
        ' The styles of the plug-in's Data folder and of the drawing's folder.
        Assert.Contains("!defaults", StyNms)
        Assert.Contains("LinkTests", StyNms)
        Assert.Equal("0.50", SclTxt)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim BlkRef = Assert.Single(Inserts(Trn))
            Assert.StartsWith("BELSARO_", BlkRef.Name)
            ' The dialog shows the scale as 0.50, while the xdata stores it with six decimals as
            ' 0.500000.
            Assert.Equal({"6.00", BokPth, "0", BlkRef.Name, File.GetLastWriteTime(BokPth).ToString, "LinkTests", "0.500000"}, LinkOf(BlkRef))
            Assert.Equal(10.0, BlkRef.Position.X)
            Assert.Equal(20.0, BlkRef.Position.Y)
            Dim BlkRec As BlockTableRecord = Trn.GetObject(BlkRef.BlockTableRecord, OpenMode.ForRead)
            Dim TxtEnt = BlkRec.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).OfType(Of MText).ToList
            Assert.Equal({"Part", "Qty", "Bolt", "4", "Nut", "12"}, TxtEnt.Select(Function(m) m.Contents.Substring(m.Contents.IndexOf(";"c) + 1)))
            Assert.All(TxtEnt, Sub(m) Assert.Equal("LinkTests-Text", m.Layer))
            ' The text height scales linearly with the style's scale: 11 × 0.65 × 0.5 = 3.575,
            ' compared to six decimal places.
            Assert.Equal(11 * 0.65 * 0.5, TxtEnt(0).TextHeight, 6)
            ' The workbook was saved with the block's name on the range.
            Using Bok As New XLWorkbook(BokPth)
                ' The saved name refers to the absolute address of the range that was drawn.
                Assert.Equal("Sheet1!$A$1:$B$3", Bok.DefinedName(BlkRef.Name).RefersTo)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CreateRefusesAPictureAndReusesTheRangeName()
        OpenDrawing(Mine("LinkTests-named.dwg"))
        Dim BokPth = MakeBook(Mine("LinkTests-named.xlsx"), "A1", "Part", "B1", "Qty", "A2", "Bolt", "B2", 4)
        ' An 8 × 8 PNG placed at D2 as the picture Logo, beside the range name Parts on A1:B2.
        Using Bok As New XLWorkbook(BokPth), ImgStr As New MemoryStream, ImgBmp As New Drawing.Bitmap(8, 8)
            Bok.DefinedNames.Add("Parts", "Sheet1!$A$1:$B$2")
            ImgBmp.Save(ImgStr, Drawing.Imaging.ImageFormat.Png)
            Bok.Worksheet("Sheet1").AddPicture(ImgStr, "Logo").MoveTo(Bok.Worksheet("Sheet1").Cell("D2"))
            Bok.Save()
        End Using
        ' This time is taken before the command, so that unchanged writes to the workbook can be
        ' detected at the end.
        Dim BokTim = File.GetLastWriteTime(BokPth)
        ExcelOn(BokPth, "Sheet1!Logo")
        Dim RngTxt = "", StaTxt = "", SavChk = True
        Using DlgDrv As New Dialogs, MainWnd = MainWindow()
            DlgDrv.OnForm(Of belsaro.PriCreateNew)(
                Sub(Frm)
                    ' Typed positions stand in for a pick, so RunCommand below needs no point
                    ' argument.
                    Ctl(Of TextBox)(Frm, "HorPos").Text = "5"
                    Ctl(Of TextBox)(Frm, "VerPos").Text = "6"
                    ' The dialog's opening selected the used range; the user selects the picture again.
                    ExcelOn(BokPth, "Sheet1!Logo")
                    Press(Frm, "Accept")
                    ' The user selects the named range in Excel and checks again.
                    CreateObject("Excel.Application").ActiveSheet.Range("A1:B2").Select()
                    Press(Frm, "ConChk")
                    RngTxt = Ctl(Of Label)(Frm, "ConRng").Text
                    StaTxt = Ctl(Of Label)(Frm, "StaRng").Text
                    SavChk = Ctl(Of CheckBox)(Frm, "ConSav").Checked
                    ' The dialog stays open after Start, and Exit closes it.
                    Ctl(Of CheckBox)(Frm, "ClsDia").Checked = False
                    Press(Frm, "Accept")
                    Press(Frm, "Cancel")
                End Sub)
            RunCommand("XLCREATE")
            Assert.Empty(Application.OpenForms.OfType(Of belsaro.PriCreateNew))
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Equal({"Invalid Selection!" & vbCrLf & "(Selection must be a range of cells)"}, DlgDrv.Boxes)
        End Using
        Assert.Equal("Parts", RngTxt)
        Assert.Equal("Existing Range Selected !!!", StaTxt)
        Assert.False(SavChk)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim BlkRef = Assert.Single(Inserts(Trn))
            Assert.Equal("Parts", BlkRef.Name)
            ' Index 3 of the xdata is the range name, so the existing name was reused both for the
            ' block and for the link.
            Assert.Equal("Parts", LinkOf(BlkRef)(3))
            Assert.Equal(5.0, BlkRef.Position.X)
            Assert.Equal(6.0, BlkRef.Position.Y)
        End Using
        ' The name existed: the workbook was left unsaved.
        Assert.Equal(BokTim, File.GetLastWriteTime(BokPth))
    End Sub

    <Fact>
    Public Sub UpdateRedrawsThePickedLinkOnly()
        Dim BokPth = PartsBook(Mine("LinkTests-upd.xlsx"), "BELSARO_UpdA", "Sheet1!$A$1:$B$2", "BELSARO_UpdB", "Sheet1!$D$1:$D$2")
        ' A stored time a day older than the workbook marks the link as out of date.
        Dim OldTim = File.GetLastWriteTime(BokPth).AddDays(-1).ToString
        OpenLinked(Mine("LinkTests-upd.dwg"), "A1", BokPth, "BELSARO_UpdA", OldTim, "A2", BokPth, "BELSARO_UpdB", OldTim)
        ExcelOn()
        ' Only insert A1 is picked. A2 must keep its Old text and its day-old time even though it
        ' is just as stale.
        Dim LogTxt = RunCommand("XLUPDATE", "A1")
        Assert.Contains("DS> Processing Range (BELSARO_UpdA) ... Done.", LogTxt)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim LnkUpd = Linked(Trn, "A1")
            Assert.Equal({"Part", "Qty", "Bolt", "4"}, LnkUpd.Texts)
            Assert.Equal(File.GetLastWriteTime(BokPth).ToString, LinkOf(LnkUpd.BlkRef)(4))
            Dim LnkOld = Linked(Trn, "A2")
            Assert.Equal({"Old"}, LnkOld.Texts)
            Assert.Equal(OldTim, LinkOf(LnkOld.BlkRef)(4))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateAllRedrawsChangedLinksSkipsUnchangedAndMissing()
        ' B1 is stale, B2 holds the workbook's own time, B3 points at a workbook that doesn't
        ' exist, and B4's time cannot be read.
        Dim BokPth = PartsBook(Mine("LinkTests-all.xlsx"), "BELSARO_AllA", "Sheet1!$A$1:$B$2", "BELSARO_AllB", "Sheet1!$D$1:$D$2")
        Dim BokTim = File.GetLastWriteTime(BokPth).ToString
        Dim OldTim = File.GetLastWriteTime(BokPth).AddDays(-1).ToString
        Dim MisPth = Path.Combine(WorkDir, Mine("LinkTests-missing.xlsx"))
        ' B4's stored time is written day first, which this culture's dates don't read.
        OpenLinked(Mine("LinkTests-all.dwg"), "B1", BokPth, "BELSARO_AllA", OldTim, "B2", BokPth, "BELSARO_AllB", BokTim, "B3", MisPth, "BELSARO_AllC", OldTim,
                   "B4", BokPth, "BELSARO_AllD", "25/12/2026 04:00:00")
        ' A link is stale once its workbook is a minute newer (DelTim 0).
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Defaults", "DelTim", "0")
        ExcelOn()
        ' Each kind of link leaves its own log line, and the run still completes past the
        ' unreadable date.
        Dim LogTxt = RunCommand("XLUPDATEALL")
        Assert.Contains("DS> Link [BELSARO_AllB] Appears Unchanged, Skipped.", LogTxt)
        Assert.Contains("DS> File [" & MisPth & "] Not Found !!!", LogTxt)
        Assert.Contains("DS> *** System Settings Date Format (MM/DD -vs- DD/MM) Error ***", LogTxt)
        Assert.Contains("DS> BELSARO Update Complete", LogTxt)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim LnkUpd = Linked(Trn, "B1")
            Assert.Equal({"Part", "Qty", "Bolt", "4"}, LnkUpd.Texts)
            Assert.Equal(BokTim, LinkOf(LnkUpd.BlkRef)(4))
            Assert.Equal({"Old"}, Linked(Trn, "B2").Texts)
            Assert.Equal({"Old"}, Linked(Trn, "B3").Texts)
            ' The unreadable time is left exactly as it was stored.
            Assert.Equal("25/12/2026 04:00:00", LinkOf(Linked(Trn, "B4").BlkRef)(4))
        End Using
    End Sub

    <Fact>
    Public Sub PropertiesShowAndChangeThePickedLink()
        Dim BokOne = PartsBook(Mine("LinkTests-prp1.xlsx"), "BELSARO_PrpA", "Sheet1!$A$1:$B$2")
        Dim BokTwo = PartsBook(Mine("LinkTests-prp2.xlsx"), "BELSARO_PrpB", "Sheet1!$D$1:$D$2")
        ' A day-old time, so the link starts out stale.
        Dim OldTim = File.GetLastWriteTime(BokOne).AddDays(-1).ToString
        OpenLinked(Mine("LinkTests-prp.dwg"), "C1", BokOne, "BELSARO_PrpA", OldTim)
        ' A style beside the drawing that puts the texts on a layer of its own.
        Dim StyLns = File.ReadAllLines(Path.Combine(Host.Folder, "Data", "!defaults.XSF"))
        StyLns(Array.IndexOf(StyLns, "TextLayer") + 1) = "LinkTests-Prp"
        ' The style is written into the LinkTests folder next to the drawing, so that its name
        ' appears in the dialog's list.
        File.WriteAllLines(Path.Combine(WorkDir, Mine("LinkTests-Prp.XSF")), StyLns)
        ExcelOn()
        Dim Shown As String() = Nothing
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriProperties)(
                Sub(Frm)
                    ' These are the values shown before any change: both file boxes hold BokOne,
                    ' the scale reads 1.000000, the lock is off and the path is absolute.
                    Shown = {Ctl(Of TextBox)(Frm, "FilAct").Text, Ctl(Of TextBox)(Frm, "FilLnk").Text, Ctl(Of TextBox)(Frm, "LnkNam").Text,
                             Ctl(Of ComboBox)(Frm, "StyLst").Text, Ctl(Of TextBox)(Frm, "SclFac").Text, Ctl(Of CheckBox)(Frm, "LnkLok").Checked.ToString,
                             Ctl(Of RadioButton)(Frm, "PthAbs").Checked.ToString}
                    ' A workbook that doesn't exist makes Accept raise the "Designated File Does
                    ' Not Exist!" box, and the dialog stays open for the next edits.
                    Ctl(Of TextBox)(Frm, "FilAct").Text = Path.Combine(WorkDir, Mine("LinkTests-none.xlsx"))
                    Press(Frm, "Accept")
                    ' The path type first, then the file typed over the old one.
                    Ctl(Of RadioButton)(Frm, "PthRel").Checked = True
                    Ctl(Of TextBox)(Frm, "FilAct").Text = BokTwo
                    Ctl(Of TextBox)(Frm, "LnkNam").Text = "BELSARO_PrpB"
                    Ctl(Of ComboBox)(Frm, "StyLst").Text = "LinkTests-Prp"
                    Ctl(Of TextBox)(Frm, "SclFac").Text = "2"
                    ' Locking stores "1" in the lock position, index 2 of the xdata.
                    Ctl(Of CheckBox)(Frm, "LnkLok").Checked = True
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLPROPERTIES", "C1")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Equal({"Designated File Does Not Exist! "}, DlgDrv.Boxes)
        End Using
        Assert.Equal({BokOne, BokOne, "BELSARO_PrpA", "!defaults", "1.000000", "False", "True"}, Shown)
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim LnkUpd = Linked(Trn, "C1")
            Assert.Equal({"6.00", Path.Combine(".", "LinkTests-prp2.xlsx"), "1", "BELSARO_PrpB", File.GetLastWriteTime(BokTwo).ToString, "LinkTests-Prp", "2"}, LinkOf(LnkUpd.BlkRef))
            ' The block is redrawn from BokTwo's D1:D2 range under the new range name.
            Assert.Equal({"Size", "M8"}, LnkUpd.Texts)
            Dim BlkRec As BlockTableRecord = Trn.GetObject(LnkUpd.BlkRef.BlockTableRecord, OpenMode.ForRead)
            Dim TxtEnt As MText = BlkRec.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).OfType(Of MText).First
            Assert.Equal("LinkTests-Prp", TxtEnt.Layer)
            ' With scale 2, the height is 11 × 0.65 × 2 = 14.3.
            Assert.Equal(11 * 0.65 * 2, TxtEnt.TextHeight, 6)
        End Using
    End Sub

    <Fact>
    Public Sub LaunchOpensTheWorkbookAtTheLinkedRange()
        Dim BokPth = MakeBook(Mine("LinkTests-launch.xlsx"), "A1", "Cover")
        Using Bok As New XLWorkbook(BokPth)
            ' A sheet name containing a space has to be quoted in the range's address.
            Bok.AddWorksheet("Parts List").Cell("B2").Value = "Bolt"
            Bok.DefinedNames.Add("BELSARO_Lnch", "'Parts List'!$B$2:$C$4")
            Bok.Save()
        End Using
        ' The stored time equals the workbook's own time, so the link is current; launch should
        ' open it all the same.
        OpenLinked(Mine("LinkTests-launch.dwg"), "D1", BokPth, "BELSARO_Lnch", File.GetLastWriteTime(BokPth).ToString)
        ExcelOn()
        Dim LogTxt As String
        ' Launch brings the main window back by its caption, so the window must exist while the
        ' command runs.
        Using MainWnd = MainWindow()
            LogTxt = RunCommand("XLLAUNCH", "D1")
        End Using
        Assert.DoesNotContain("exception", LogTxt)
        ' The running Excel is asked which workbook, sheet and selection are active after the
        ' launch.
        Dim XlsApp = CreateObject("Excel.Application")
        Assert.True(XlsApp.Visible)
        Assert.Equal(BokPth, XlsApp.ActiveWorkbook.FullName)
        Assert.Equal("Parts List", XlsApp.ActiveSheet.Name)
        Assert.Equal("$B$2:$C$4", XlsApp.Selection.Address)
    End Sub

End Class
