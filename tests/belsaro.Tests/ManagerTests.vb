Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports AcadStandIn
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' The link manager, the style manager, the defaults and the update at drawing open, on drawings
''' whose linked blocks are written by hand (a block named after its range, the link in its xdata).
''' </summary>
<Collection("Host")>
Public Class ManagerTests

    Private Const RegDef As String = "HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Defaults"

    <Fact>
    Public Sub ManagerActionsWriteLinksBackOnOk()
        Dim BokOne = LinkBook("ManagerTests-one.xlsx", "Old A")
        Dim BokTwo = LinkBook("ManagerTests-two.xlsx", "New A")
        Dim OldDat = New DateTime(2020, 1, 1).ToString
        OpenDrawing("ManagerTests-actions.dwg", LinkLines("BELSARO_MGRA", BokOne, "0", OldDat, "0,0").
                    Concat(LinkLines("BELSARO_MGRB", BokOne, "0", OldDat, "0,50")).
                    Concat(LinkLines("BELSARO_MGRC", BokOne, "1", OldDat, "0,100")).
                    Concat(LinkLines("BELSARO_MGRD", BokOne, "0", OldDat, "0,150")).ToArray)
        ExcelOn()
        Dim LnkTit = ""
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriManager)(
                Sub(Frm)
                    LnkTit = Ctl(Of GroupBox)(Frm, "LnkFrm").Text
                    ' The rows are sorted by block name: A, B, C, D.
                    RunAction(Frm, 0, "Change Spreadsheet", BokTwo)
                    RunAction(Frm, 0, "Change Scale", "2.00")
                    ' The style is picked from the list of style files.
                    OnPlainForm(Sub(SelFrm)
                                    Ctl(Of ListBox)(SelFrm, "SelLst").SelectedItem = "!defaults"
                                    SelFrm.AcceptButton.PerformClick()
                                End Sub)
                    RunAction(Frm, 0, "Change Style", "")
                    RunAction(Frm, 1, "Change Extension", ".xlsm")
                    RunAction(Frm, 1, "Lock Instance", Nothing)
                    RunAction(Frm, 2, "Unlock Instance", Nothing)
                    SelectRow(Frm, 3)
                    BarItem(Frm, "OptDel").PerformClick()
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLMANAGER")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        Assert.Equal("Drawing Links (4)", LnkTit)
        ' A: the new workbook, scale and style, redrawn from that workbook with a new file time.
        Dim LnkOne = LinkOf("BELSARO_MGRA")
        Assert.Equal({BokTwo, "0", "BELSARO_MGRA", "!defaults", "2.00"}, {LnkOne(2), LnkOne(3), LnkOne(4), LnkOne(6), LnkOne(7)})
        Assert.NotEqual(OldDat, LnkOne(5))
        Assert.Contains("New A", BlockTexts("BELSARO_MGRA"))
        ' B: another extension, locked; C: unlocked; D: erased.
        Dim LnkTwo = LinkOf("BELSARO_MGRB")
        Assert.Equal({Path.ChangeExtension(BokOne, ".xlsm"), "1"}, {LnkTwo(2), LnkTwo(3)})
        Assert.Equal("0", LinkOf("BELSARO_MGRC")(3))
        Assert.Null(LinkOf("BELSARO_MGRD"))
    End Sub

    <Fact>
    Public Sub ManagerSendsGridToBrowserWordExcelAndTable()
        Dim BokOne = LinkBook("ManagerTests-send.xlsx", "Cell")
        Dim OldDat = New DateTime(2020, 1, 1).ToString
        OpenDrawing("ManagerTests-send.dwg", LinkLines("BELSARO_MGRS", BokOne, "0", OldDat, "0,0"))
        ExcelOn()
        Dim RecFil = RecordLaunches()
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriManager)(
                Sub(Frm)
                    BarItem(Frm, "TbrBro").PerformClick()
                    BarItem(Frm, "TbrWrd").PerformClick()
                    BarItem(Frm, "TbrExl").PerformClick()
                    BarItem(Frm, "TbrTbl").PerformClick()
                    Press(Frm, "Cancel")
                End Sub)
            RunCommand("XLMANAGER", "100,50")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        ' Browser and Word: a page and a document in the temp folder, opened with their program.
        Dim LchLst = Launched(RecFil, 2)
        Dim HtmFil = LchLst.Single(Function(l) l.EndsWith(".htm"))
        Dim RtfFil = LchLst.Single(Function(l) l.EndsWith(".rtf"))
        Assert.Contains("<th>InsertName</th>", File.ReadAllText(HtmFil))
        Assert.Contains("<td>BELSARO_MGRS</td>", File.ReadAllText(HtmFil))
        Assert.Contains("\pard\intbl BELSARO_MGRS\cell", File.ReadAllText(RtfFil))
        File.Delete(HtmFil)
        File.Delete(RtfFil)
        ' Excel: a new workbook of the running Excel, the headers in row 1.
        Dim XlsApp As Object = CreateObject("Excel.Application")
        Assert.Equal("InsertName", CStr(XlsApp.ActiveSheet.Cells(1, 1).Value))
        Assert.Equal("BELSARO_MGRS", CStr(XlsApp.ActiveSheet.Cells(2, 1).Value))
        ' Table: a block of lines and texts inserted at the picked point.
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim TblRef = SpaceInserts(Trn).Single(Function(r) r.Name.StartsWith("XLTABLE_"))
            Assert.Equal(New Autodesk.AutoCAD.Geometry.Point3d(100, 50, 0), TblRef.Position)
            Dim TblTxt = BlockTexts(TblRef.Name)
            Assert.Contains("InsertName", TblTxt)
            Assert.Contains("BELSARO_MGRS", TblTxt)
        End Using
    End Sub

    <Fact>
    Public Sub ManagerRowToolsInformLaunchZoomAndUndelete()
        Dim BokPth = LinkBook("ManagerTests-rows.xlsx", "Row")
        Dim OldDat = New DateTime(2020, 1, 1).ToString
        OpenDrawing("ManagerTests-rows.dwg", LinkLines("BELSARO_MGRA", BokPth, "0", OldDat, "0,0").
                    Concat(LinkLines("BELSARO_MGRB", BokPth, "0", OldDat, "0,50")).ToArray)
        ' Launch opens the row's workbook in the Excel that runs.
        ExcelOn(MakeBook("ManagerTests-open.xlsx"))
        Dim InsHnd As String
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            InsHnd = SpaceInserts(Trn).Single(Function(r) r.Name = "BELSARO_MGRB").Handle.Value.ToString("X")
        End Using
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriManager)(
                Sub(Frm)
                    Dim WrkGrd = Ctl(Of DataGridView)(Frm, "WrkGrd")
                    ' Information and Launch want one row: with both selected each says so.
                    BarItem(Frm, "OptAll").PerformClick()
                    BarItem(Frm, "OptInf").PerformClick()
                    BarItem(Frm, "OptRun").PerformClick()
                    WrkGrd.CurrentCell = WrkGrd.Rows(1).Cells(0)
                    SelectRow(Frm, 1)
                    BarItem(Frm, "OptInf").PerformClick()
                    BarItem(Frm, "OptRun").PerformClick()
                    BarItem(Frm, "OptZom").PerformClick()
                    ' Deleted rows shown again are not erased on OK.
                    BarItem(Frm, "OptAll").PerformClick()
                    BarItem(Frm, "OptDel").PerformClick()
                    BarItem(Frm, "OptUnd").PerformClick()
                    Press(Frm, "Accept")
                End Sub)
            RunCommand("XLMANAGER")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Equal(3, DlgDrv.Boxes.Count)
            Assert.Equal({"Select A Single Record", "Select A Single Record"}, DlgDrv.Boxes.Take(2))
            Assert.StartsWith("Layer: 0" & vbCrLf & "Color: BYLAYER" & vbCrLf & "Point: 0.00,50.00,0.00" & vbCrLf, DlgDrv.Boxes(2))
            Assert.EndsWith("Handle: " & InsHnd & vbCrLf, DlgDrv.Boxes(2))
        End Using
        ' Zoom centred the view on the row's block (at 0,50; the other is at 0,0).
        Using ViwRec = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.GetCurrentView
            Assert.InRange(ViwRec.CenterPoint.Y, 45, 52)
        End Using
        ' Launch opened the row's workbook in Excel with its range selected.
        Dim XlsApp As Object = CreateObject("Excel.Application")
        Assert.Equal(BokPth, CStr(XlsApp.ActiveWorkbook.FullName))
        Assert.Equal("$A$1:$B$2", CStr(XlsApp.Selection.Address))
        Assert.NotNull(LinkOf("BELSARO_MGRA"))
        Assert.NotNull(LinkOf("BELSARO_MGRB"))
    End Sub

    <Fact>
    Public Sub StylesAreCreatedChangedSavedAndDeleted()
        OpenDrawing("ManagerTests-styles.dwg")
        Dim StyNam = "ManagerTests-Style"
        Dim StyFil = Path.Combine(Host.Folder, "Data", StyNam & ".XSF")
        Dim NewTxt = "", SavScl = "", ChgTxt = "", RedScl = "", RedWrp = False, LstAft As New List(Of String)
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.PriStyleMan)(
                Sub(Frm)
                    Dim StyLst = Ctl(Of ListBox)(Frm, "StyLst")
                    ' Create: the shipped style's settings with another font scale, under a new name.
                    Ctl(Of TextBox)(Frm, "FntScale").Text = "0.80"
                    AnswerInput(StyNam)
                    Press(Frm, "StySav")
                    If File.Exists(StyFil) Then NewTxt = File.ReadAllText(StyFil)
                    ' The dialog still shows what was saved.
                    SavScl = Ctl(Of TextBox)(Frm, "FntScale").Text
                    ' Change and save again under the same name.
                    Ctl(Of TextBox)(Frm, "FntScale").Text = "0.90"
                    Ctl(Of CheckBox)(Frm, "WrapCols").Checked = True
                    Press(Frm, "WrapDistPick")
                    AnswerInput(StyNam)
                    Press(Frm, "StySav")
                    If File.Exists(StyFil) Then ChgTxt = File.ReadAllText(StyFil)
                    ' Read back: another style, then this one again.
                    StyLst.SelectedItem = "!defaults"
                    StyLst.SelectedItem = StyNam
                    RedScl = Ctl(Of TextBox)(Frm, "FntScale").Text
                    RedWrp = Ctl(Of CheckBox)(Frm, "WrapCols").Checked
                    ' Delete it; the shipped style can't be.
                    Press(Frm, "StyDel")
                    LstAft.AddRange(StyLst.Items.Cast(Of String))
                    StyLst.SelectedItem = "!defaults"
                    Press(Frm, "StyDel")
                    Frm.Close()
                End Sub)
            Try
                RunCommand("XLSTYLES", "12.5")
            Finally
                File.Delete(StyFil)
            End Try
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Equal({"Cannot Delete Default Style"}, DlgDrv.Boxes)
        End Using
        Assert.Contains(String.Join(vbLf, "FntScale", "0.80", ""), NewTxt)
        Assert.Equal("0.80", SavScl)
        Assert.Contains(String.Join(vbLf, "FntScale", "0.90", ""), ChgTxt)
        Assert.Contains(String.Join(vbLf, "WrapCols", "True", ""), ChgTxt)
        Assert.Contains(String.Join(vbLf, "WrapDist", "12.5000", ""), ChgTxt)
        Assert.Equal("0.90", RedScl)
        Assert.True(RedWrp)
        Assert.DoesNotContain(StyNam, LstAft)
        Assert.Contains("!defaults", LstAft)
        Assert.True(File.Exists(Path.Combine(Host.Folder, "Data", "!defaults.XSF")))
    End Sub

    <Fact>
    Public Sub DefaultsAreSavedAndReadBack()
        OpenDrawing("ManagerTests-defaults.dwg")
        Dim RedBak As New List(Of Object)
        Try
            Using DlgDrv As New Dialogs
                DlgDrv.OnForm(Of belsaro.AppDefaults)(
                    Sub(Frm)
                        Ctl(Of CheckBox)(Frm, "UpdOpn").Checked = False
                        Ctl(Of CheckBox)(Frm, "UpdXrf").Checked = True
                        Ctl(Of CheckBox)(Frm, "AnnUpd").Checked = False
                        Ctl(Of CheckBox)(Frm, "PrpUpd").Checked = False
                        Ctl(Of CheckBox)(Frm, "ClsSes").Checked = True
                        Ctl(Of TextBox)(Frm, "DelTim").Text = "5"
                        Press(Frm, "Accept")
                    End Sub)
                DlgDrv.OnForm(Of belsaro.AppDefaults)(
                    Sub(Frm)
                        For Each ChkNam In {"UpdOpn", "UpdXrf", "AnnUpd", "PrpUpd", "ClsSes"}
                            RedBak.Add(Ctl(Of CheckBox)(Frm, ChkNam).Checked)
                        Next
                        RedBak.Add(Ctl(Of TextBox)(Frm, "DelTim").Text)
                        Press(Frm, "Cancel")
                    End Sub)
                RunCommand("XLDEFAULTS")
                Assert.Equal({"False", "True", "False", "False", "True", "5"},
                             {"UpdOpn", "UpdXrf", "AnnUpd", "PrpUpd", "ClsSes", "DelTim"}.Select(Function(k) CStr(My.Computer.Registry.GetValue(RegDef, k, Nothing))))
                RunCommand("XLDEFAULTS")
                Assert.Equal(0, DlgDrv.Pending)
            End Using
            Assert.Equal(New Object() {False, True, False, False, True, "5"}, RedBak.ToArray)
        Finally
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\AlreMex\BELSARO\Defaults", False)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateAtDrawingOpenFollowsItsSetting()
        Dim BokPth = LinkBook("ManagerTests-open.xlsx", "Fresh")
        Dim OldDat = New DateTime(2020, 1, 1).ToString
        OpenDrawing("ManagerTests-open.dwg", LinkLines("BELSARO_MGRO", BokPth, "0", OldDat, "0,0"))
        ExcelOn()
        ' The update runs behind the licence: Initialize stops at the check, then a drawing opens.
        Dim StaApp = RefusedStartup()
        Try
            For Each OffNam In {"UpdXrf", "AnnUpd", "PrpUpd"}
                My.Computer.Registry.SetValue(RegDef, OffNam, "False")
            Next
            My.Computer.Registry.SetValue(RegDef, "UpdOpn", "False")
            StaApp.DocCreated(Nothing, Nothing)
            Assert.Equal(OldDat, LinkOf("BELSARO_MGRO")(5))
            Assert.Contains("Stale", BlockTexts("BELSARO_MGRO"))
            My.Computer.Registry.SetValue(RegDef, "UpdOpn", "True")
            StaApp.DocCreated(Nothing, Nothing)
            Assert.NotEqual(OldDat, LinkOf("BELSARO_MGRO")(5))
            Assert.Contains("Fresh", BlockTexts("BELSARO_MGRO"))
            Assert.Contains("DS> BELSARO Update Complete", Host.Log)
        Finally
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\AlreMex\BELSARO\Defaults", False)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateAtDrawingOpenUpdatesTheLinksOfXrefs()
        Dim BokPth = LinkBook("ManagerTests-xref.xlsx", "Fresh")
        Dim XrfPth = Path.Combine(WorkDir, "ManagerTests-xref-site.dwg")
        File.WriteAllLines(XrfPth, {"AC1032"}.Concat(LinkLines("BELSARO_MGRO", BokPth, "0", New DateTime(2020, 1, 1).ToString, "0,0")))
        OpenDrawing("ManagerTests-xref-host.dwg", "BLOCK name=SITE xref=" & Quoted(XrfPth), "ENDBLOCK", "INSERT block=SITE at=0,0")
        ExcelOn()
        Dim StaApp = RefusedStartup()
        Try
            For Each OffNam In {"UpdOpn", "AnnUpd", "PrpUpd"}
                My.Computer.Registry.SetValue(RegDef, OffNam, "False")
            Next
            My.Computer.Registry.SetValue(RegDef, "UpdXrf", "True")
            StaApp.DocCreated(Nothing, Nothing)
            Assert.Contains("DS> BELSARO XREF Update Complete.", Host.Log)
            Dim XrfTxt = File.ReadAllText(XrfPth)
            Assert.Contains("Fresh", XrfTxt)
            Assert.DoesNotContain("Stale", XrfTxt)
        Finally
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\AlreMex\BELSARO\Defaults", False)
        End Try
    End Sub

    <Fact>
    Public Sub HelpOpensTheTopicAndEscapeCloses()
        OpenDrawing("ManagerTests-help.dwg")
        Dim RecFil = RecordLaunches()
        Dim Shown As New List(Of String)
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.AppDefaults)(Sub(Frm) HelpThenEscape(Frm, Shown))
            DlgDrv.OnForm(Of belsaro.PriManager)(Sub(Frm) HelpThenEscape(Frm, Shown))
            DlgDrv.OnForm(Of belsaro.PriStyleMan)(Sub(Frm) HelpThenEscape(Frm, Shown))
            RunCommand("XLDEFAULTS")
            RunCommand("XLMANAGER")
            RunCommand("XLSTYLES")
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        Assert.Equal({"AppDefaults", "PriManager", "PriStyleMan"}, Shown)
        Dim HlpUri = New Uri(Path.Combine(Host.Folder, "BELSARO.htm")).AbsoluteUri
        Assert.Equal({HlpUri & "#AppDefaults", HlpUri & "#PriRefManager", HlpUri & "#PriStyleMan"}, Launched(RecFil, 3))
    End Sub

    ''' <summary>Presses Help, then Escape on the dialog; the dialog must have closed.</summary>
    Private Sub HelpThenEscape(Frm As Form, Shown As List(Of String))
        Press(Frm, "ShoHlp")
        ' The key goes to a control of the dialog, as typed there (WM_KEYDOWN).
        Dim KeyMsg = Message.Create(Ctl(Of Button)(Frm, "ShoHlp").Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(Frm, "ShoHlp"), {KeyMsg})
        Application.DoEvents()
        Shown.Add(Frm.GetType.Name & If(Frm.Visible, " stays", ""))
        Frm.Close()
    End Sub

    ''' <summary>
    ''' Selects one row of the link manager's grid and runs an action of its list on it, with the
    ''' value typed, picked through its "..." button (""), or none (Nothing).
    ''' </summary>
    Private Sub RunAction(Frm As Form, RowIdx As Integer, ActNam As String, ValTxt As String)
        SelectRow(Frm, RowIdx)
        CType(BarItem(Frm, "ActLst"), ToolStripComboBox).SelectedItem = ActNam
        If ValTxt = "" AndAlso ValTxt IsNot Nothing Then BarItem(Frm, "SelDia").PerformClick()
        If ValTxt <> "" Then BarItem(Frm, "ValOne").Text = ValTxt
        BarItem(Frm, "CmdBeg").PerformClick()
    End Sub

    Private Sub SelectRow(Frm As Form, RowIdx As Integer)
        BarItem(Frm, "OptNon").PerformClick()
        Ctl(Of DataGridView)(Frm, "WrkGrd").Rows(RowIdx).Selected = True
    End Sub

    ''' <summary>An item of the link manager's toolbar.</summary>
    Private Function BarItem(Frm As Form, ItmNam As String) As ToolStripItem
        Return Ctl(Of ToolStrip)(Frm, "TopBar").Items(ItmNam)
    End Function

    ''' <summary>
    ''' Runs the step on the next plain Form that shows (an input box, a pick list), from a timer:
    ''' these can't be told from the product's own forms by their type, as Dialogs tells them.
    ''' </summary>
    Private Sub OnPlainForm(Stp As Action(Of Form))
        Dim Tmr As New Timer With {.Interval = 100}
        AddHandler Tmr.Tick,
            Sub()
                Dim PlnFrm = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType Is GetType(Form))
                If PlnFrm Is Nothing Then Return
                Tmr.Stop()
                Tmr.Dispose()
                Stp(PlnFrm)
            End Sub
        Tmr.Start()
    End Sub

    ''' <summary>Answers the next input box with the text.</summary>
    Private Sub AnswerInput(AnsTxt As String)
        OnPlainForm(Sub(InpFrm)
                        InpFrm.Controls.OfType(Of TextBox).Single.Text = AnsTxt
                        InpFrm.AcceptButton.PerformClick()
                    End Sub)
    End Sub

    ''' <summary>
    ''' Puts a script named xdg-open first on PATH that writes each address it is given into a
    ''' file (emptied here); returns that file.
    ''' </summary>
    Private Function RecordLaunches() As String
        Dim BinDir = Path.Combine(WorkDir, "ManagerTests-bin")
        Dim RecFil = Path.Combine(BinDir, "launched.txt")
        Directory.CreateDirectory(BinDir)
        File.Delete(RecFil)
        Dim ScrFil = Path.Combine(BinDir, "xdg-open")
        File.WriteAllText(ScrFil, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & RecFil & """" & vbLf)
        Process.Start("chmod", "+x """ & ScrFil & """").WaitForExit()
        Dim PthTxt = Environment.GetEnvironmentVariable("PATH")
        If Not PthTxt.StartsWith(BinDir & ":") Then Environment.SetEnvironmentVariable("PATH", BinDir & ":" & PthTxt)
        Return RecFil
    End Function

    ''' <summary>The addresses recorded by the xdg-open script, once there are as many as expected.</summary>
    Private Function Launched(RecFil As String, LchCnt As Integer) As String()
        Dim EndTim = Now.AddSeconds(10)
        Dim LchLst As String() = {}
        Do
            If File.Exists(RecFil) Then LchLst = File.ReadAllLines(RecFil)
            If LchLst.Length >= LchCnt OrElse Now > EndTim Then Return LchLst
            Threading.Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>
    ''' A workbook whose cell A1 holds the text, with the names of the test's ranges on A1:B2.
    ''' </summary>
    Private Function LinkBook(FilNam As String, CelTxt As String) As String
        Dim BokPth = Path.Combine(WorkDir, FilNam)
        Using Bok As New XLWorkbook
            Dim Sht = Bok.AddWorksheet("Sheet1")
            Sht.Cell("A1").Value = CelTxt
            Sht.Cell("B2").Value = 2
            For Each RngNam In {"BELSARO_MGRA", "BELSARO_MGRB", "BELSARO_MGRC", "BELSARO_MGRD", "BELSARO_MGRS", "BELSARO_MGRO"}
                Bok.DefinedNames.Add(RngNam, "Sheet1!$A$1:$B$2")
            Next
            Bok.SaveAs(BokPth)
        End Using
        Return BokPth
    End Function

    ''' <summary>
    ''' The lines of a linked block as XLCREATE leaves it: a block named after the range holding the
    ''' text "Stale", inserted in model space, with the link under DSTP_BELSARO (version, workbook,
    ''' lock, range, file time, style, scale).
    ''' </summary>
    Private Function LinkLines(BlkNam As String, BokPth As String, LnkOpt As String, OrgDat As String, InsPnt As String) As String()
        Return {"BLOCK name=" & BlkNam,
                "MTEXT at=0,0 height=2.5 text=Stale",
                "ENDBLOCK",
                "INSERT block=" & BlkNam & " at=" & InsPnt,
                "XDATA 1001=DSTP_BELSARO 1000=6.00 1000=" & Quoted(BokPth) & " 1000=" & LnkOpt & " 1000=" & BlkNam &
                " 1000=" & Quoted(OrgDat) & " 1000=!defaults 1000=1.000000"}
    End Function

    Private Function Quoted(ValTxt As String) As String
        Return """" & ValTxt.Replace("""", """""") & """"
    End Function

    ''' <summary>The inserts of the active drawing's model space.</summary>
    Private Function SpaceInserts(Trn As Transaction) As List(Of BlockReference)
        Dim SpcRec = CType(Trn.GetObject(ActiveDb.CurrentSpaceId, OpenMode.ForRead), BlockTableRecord)
        Return SpcRec.Cast(Of ObjectId).Select(Function(i) Trn.GetObject(i, OpenMode.ForRead)).OfType(Of BlockReference).ToList
    End Function

    ''' <summary>The link xdata of the block's insert in model space as texts; Nothing without one.</summary>
    Private Function LinkOf(BlkNam As String) As String()
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim BlkRef = SpaceInserts(Trn).FirstOrDefault(Function(r) r.Name = BlkNam)
            If BlkRef Is Nothing Then Return Nothing
            Return BlkRef.GetXDataForApplication("DSTP_BELSARO").AsArray.Select(Function(v) CStr(v.Value)).ToArray
        End Using
    End Function

    ''' <summary>The texts of a block definition, joined by line ends.</summary>
    Private Function BlockTexts(BlkNam As String) As String
        Using Trn = ActiveDb.TransactionManager.StartTransaction
            Dim BlkTbl = CType(Trn.GetObject(ActiveDb.BlockTableId, OpenMode.ForRead), BlockTable)
            Dim BlkRec = CType(Trn.GetObject(BlkTbl(BlkNam), OpenMode.ForRead), BlockTableRecord)
            Dim TxtLst As New List(Of String)
            For Each EntOid As ObjectId In BlkRec
                Dim BlkEnt = Trn.GetObject(EntOid, OpenMode.ForRead)
                If TypeOf BlkEnt Is MText Then TxtLst.Add(CType(BlkEnt, MText).Contents)
                If TypeOf BlkEnt Is DBText Then TxtLst.Add(CType(BlkEnt, DBText).TextString)
            Next
            Return String.Join(vbLf, TxtLst)
        End Using
    End Function

End Class
