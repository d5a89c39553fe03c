Imports System.IO
Imports System.Windows.Forms
Imports AcadStandIn
Imports Autodesk.AutoCAD.DatabaseServices
Imports ClosedXML.Excel
Imports Xunit

''' <summary>
''' The annotation links (XLANNOLINK, and their update at drawing open) and the property links
''' (XLPROPUPDATE, XLPROPLINKS): texts and expressions of the drawing tied to cells of a workbook.
''' </summary>
<Collection("Host")>
Public Class AnnoPropTests

    ''' <summary>
    ''' Lets the dialogs' messages run until every step was taken and no form of type T is open, or
    ''' the time is up: a modeless dialog stays open after its command has returned.
    ''' </summary>
    Private Shared Sub Pump(Of T As Form)(DlgDrv As Dialogs, Optional MaxSec As Integer = 60)
        Dim EndTim = Date.Now.AddSeconds(MaxSec)
        Do While (DlgDrv.Pending > 0 OrElse System.Windows.Forms.Application.OpenForms.OfType(Of T).Any) AndAlso Date.Now < EndTim
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        For Each OpnFrm In System.Windows.Forms.Application.OpenForms.OfType(Of T).ToList
            OpnFrm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Brings a dialog to the front as the window manager does when the user clicks it: Xvfb has
    ''' none, so the form's Activated is raised here.
    ''' </summary>
    Private Shared Sub Activate(Frm As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Frm, {EventArgs.Empty})
    End Sub

    ''' <summary>The entity of the active drawing with the handle (hex), read in a transaction of its own.</summary>
    Private Shared Function EntOf(Of T As Entity)(HndTxt As String, Rdr As Func(Of T, Object)) As Object
        Dim DwgDbs = ActiveDb()
        Using Trn = DwgDbs.TransactionManager.StartTransaction
            Dim EntId = DwgDbs.GetObjectId(False, New Handle(Convert.ToInt64(HndTxt, 16)), 0)
            Return Rdr(CType(Trn.GetObject(EntId, OpenMode.ForRead), T))
        End Using
    End Function

    ''' <summary>The strings of an entity's xdata of the application, after its name.</summary>
    Private Shared Function XdaOf(HndTxt As String, AppNam As String) As String()
        Return CType(EntOf(Of Entity)(HndTxt, Function(Ent)
                                                  Dim XdaBuf = Ent.GetXDataForApplication(AppNam)
                                                  If XdaBuf Is Nothing Then Return New String() {}
                                                  Return XdaBuf.AsArray.Skip(1).Select(Function(Tv) CStr(Tv.Value)).ToArray
                                              End Function), String())
    End Function

    Private Shared Function TextOf(HndTxt As String) As String
        Return CStr(EntOf(Of Entity)(HndTxt, Function(Ent) If(TypeOf Ent Is MText, CType(Ent, MText).Text, CType(Ent, DBText).TextString)))
    End Function

    <Fact>
    Public Sub AnnoLinkSingleAndMultipleThenUpdateAtOpen()
        Dim BokPth = MakeBook("AnnoPropTests-anno.xlsx", "B2", "Pump 7", "A5", "PUMP-1 south", "B5", "PUMP-12 north")
        OpenDrawing("AnnoPropTests-anno.dwg",
                    "TEXT h=1A0 at=0,0 height=2.5 text=old",
                    "TEXT h=1A1 at=0,10 height=2.5 text=PUMP-1",
                    "MTEXT h=1A2 at=0,20 height=2.5 text=PUMP-12",
                    "LINE h=1A3 from=0,30 to=10,30")
        ExcelOn(BokPth, "Sheet1!B2")
        Dim SngTxt = "", MulCnt = ""
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecAnnoLinkMake)(
                Sub(Frm)
                    ' Single: the one selected cell, linked to an existing text picked in the drawing.
                    Ctl(Of TabControl)(Frm, "TabCon").SelectedIndex = 0
                    Activate(Frm)
                    SngTxt = Ctl(Of Label)(Frm, "SngTxt").Text
                    Ctl(Of RadioButton)(Frm, "SngExi").Checked = True
                    Press(Frm, "SngMak")
                    ' Multiple: the texts picked (the line is filtered out) find their cells in the row.
                    Dim XlsApp As Object = CreateObject("Excel.Application")
                    XlsApp.ActiveSheet.Range("A5:B5").Select()
                    Ctl(Of TabControl)(Frm, "TabCon").SelectedIndex = 1
                    Ctl(Of ComboBox)(Frm, "MulRul").SelectedItem = "Contains"
                    Activate(Frm)
                    Press(Frm, "MulSel")
                    MulCnt = Ctl(Of Label)(Frm, "MulCnt").Text
                    Press(Frm, "MulMak")
                    Press(Frm, "Cancel")
                End Sub)
            RunCommand("XLANNOLINK", "1A0", "1A1 1A2 1A3")
            Pump(Of belsaro.SecAnnoLinkMake)(DlgDrv)
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Assert.Equal("Pump 7", SngTxt)
        Assert.Equal("(2) Objects Selected", MulCnt)
        Assert.Equal("Pump 7", TextOf("1A0"))
        Assert.Equal("PUMP-1 south", TextOf("1A1"))
        Assert.Equal("PUMP-12 north", TextOf("1A2"))
        ' The link: version, workbook, sheet, the name given to the cell, the workbook's time.
        Dim SngLnk = XdaOf("1A0", "DSTP_XLIMPORT")
        Assert.Equal({"3.0", BokPth, "Sheet1"}, SngLnk.Take(3))
        Assert.StartsWith("XLTOOL_", SngLnk(3))
        Assert.Equal(5, SngLnk.Length)
        Dim MulNms = {XdaOf("1A1", "DSTP_XLIMPORT")(3), XdaOf("1A2", "DSTP_XLIMPORT")(3)}
        Assert.Empty(XdaOf("1A3", "DSTP_XLIMPORT"))

        ' The user saves the workbook with its new names, and changes it later.
        Dim XlsEnd As Object = CreateObject("Excel.Application")
        XlsEnd.ActiveWorkbook.Save()
        ExcelOn()
        Using Bok As New XLWorkbook(BokPth)
            Assert.Equal("Sheet1!$B$2", Bok.DefinedName(SngLnk(3)).RefersTo)
            Assert.Equal("Sheet1!$A$5", Bok.DefinedName(MulNms(0)).RefersTo)
            Assert.Equal("Sheet1!$B$5", Bok.DefinedName(MulNms(1)).RefersTo)
            Bok.Worksheet("Sheet1").Cell("B2").Value = "Pump 8"
            Bok.Worksheet("Sheet1").Cell("B5").Value = 12.5
            Bok.Save()
        End Using
        ' Drawing open: the annotation part of the update.
        Host.Clear()
        belsaro.SecAnnoLinkSupp.UpdateAll()
        Assert.Equal("Pump 8", TextOf("1A0"))
        Assert.Equal("PUMP-1 south", TextOf("1A1"))
        Assert.Equal("12.5", TextOf("1A2"))
        Assert.Contains("DS> BELSARO Annotation Update Complete.", Host.Log)
        ExcelOn()
    End Sub

    <Fact>
    Public Sub AnnoLinkOfAttributeAndUpdateOfMissingBookAndName()
        Dim BokPth = MakeBook("AnnoPropTests-attr.xlsx", "B2", "T-1")
        Dim GonPth = Path.Combine(WorkDir, "AnnoPropTests-gone.xlsx")
        OpenDrawing("AnnoPropTests-attr.dwg",
                    "BLOCK name=TAG", "ATTDEF at=0,0 height=1 tag=NUM prompt=Number text=?", "ENDBLOCK",
                    "INSERT h=1D0 block=TAG at=0,0", "ATTRIB h=1D1 tag=NUM at=0,0 height=1 text=?",
                    "TEXT h=1D2 at=0,10 height=2.5 text=gone",
                    $"XDATA 1001=DSTP_XLIMPORT 1000=3.0 1000=""{GonPth}"" 1000=Sheet1 1000=XLTOOL_1 1000=x",
                    "TEXT h=1D3 at=0,20 height=2.5 text=noname",
                    $"XDATA 1001=DSTP_XLIMPORT 1000=3.0 1000=""{BokPth}"" 1000=Sheet1 1000=NoSuchName 1000=x")
        ExcelOn(BokPth, "Sheet1!B2")
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecAnnoLinkMake)(
                Sub(Frm)
                    Ctl(Of TabControl)(Frm, "TabCon").SelectedIndex = 0
                    Activate(Frm)
                    Ctl(Of RadioButton)(Frm, "SngExi").Checked = True
                    Press(Frm, "SngMak")
                    Press(Frm, "Cancel")
                End Sub)
            RunCommand("XLANNOLINK", "1D1")
            Pump(Of belsaro.SecAnnoLinkMake)(DlgDrv)
            Assert.Equal(0, DlgDrv.Pending)
        End Using
        ' The attribute holds the link; its block reference only the application's signature.
        Assert.Equal("T-1", TextOf("1D1"))
        Assert.Equal({"3.0", BokPth, "Sheet1"}, XdaOf("1D1", "DSTP_XLIMPORT").Take(3))
        Assert.Equal({"3.0"}, XdaOf("1D0", "DSTP_XLIMPORT"))

        ' The cell changes in the running Excel; the update reads the open workbook.
        Dim XlsApp As Object = CreateObject("Excel.Application")
        XlsApp.ActiveSheet.Range("B2").Value = "T-2"
        Host.Clear()
        belsaro.SecAnnoLinkSupp.UpdateAll()
        Assert.Equal("T-2", TextOf("1D1"))
        Assert.Equal("gone", TextOf("1D2"))
        Assert.Equal("noname", TextOf("1D3"))
        Assert.Contains("DS> File [" & GonPth & "] Not Found !!!", Host.Log)
        Assert.Contains("DS> Range Name (NoSuchName) Not Found !!!", Host.Log)
        ExcelOn()
    End Sub


    ''' <summary>A workbook of MakeBook with names given to cells: name, then address on Sheet1.</summary>
    Private Shared Function NameBook(BokPth As String, ParamArray NamAdr As String()) As String
        Using Bok As New XLWorkbook(BokPth)
            For Ndx = 0 To NamAdr.Length - 1 Step 2
                Bok.DefinedNames.Add(NamAdr(Ndx), "Sheet1!$" & NamAdr(Ndx + 1).Substring(0, 1) & "$" & NamAdr(Ndx + 1).Substring(1))
            Next
            Bok.Save()
        End Using
        Return BokPth
    End Function

    ''' <summary>Saves the running Excel's workbooks, as the user does, and ends Excel.</summary>
    Private Shared Sub SaveBooks()
        Dim XlsApp As Object = CreateObject("Excel.Application")
        For Each WrkBok As Object In XlsApp.Workbooks
            WrkBok.Save()
        Next
        ExcelOn()
    End Sub

    ''' <summary>The property links stored in the active drawing: per record, its key and strings 300 to 304 joined by "|".</summary>
    Private Shared Function StoredLinks() As List(Of String)
        Dim RecLst As New List(Of String)
        Dim DwgDbs = ActiveDb()
        Using Trn = DwgDbs.TransactionManager.StartTransaction
            Dim NodDic As DBDictionary = Trn.GetObject(DwgDbs.NamedObjectsDictionaryId, OpenMode.ForRead)
            If Not NodDic.Contains("DSXLTOOL3EXP") Then Return RecLst
            Dim LnkDic As DBDictionary = Trn.GetObject(NodDic.GetAt("DSXLTOOL3EXP"), OpenMode.ForRead)
            For Each DicEnt As DBDictionaryEntry In LnkDic
                Dim LnkRec As Xrecord = Trn.GetObject(LnkDic.GetAt(DicEnt.Key), OpenMode.ForRead)
                RecLst.Add(DicEnt.Key & ":" & String.Join("|", LnkRec.Data.AsArray.Select(Function(Tv) CStr(Tv.Value))))
            Next
        End Using
        Return RecLst
    End Function

    <Fact>
    Public Sub PropUpdateWritesEachExpressionIntoItsCell()
        Dim BokPth = NameBook(MakeBook("AnnoPropTests-prop.xlsx", "A1", "x"), "PrpCnt", "A1", "PrpAre", "A2", "PrpNam", "A3", "PrpTxt", "A4")
        OpenDrawing("AnnoPropTests-prop.dwg",
                    "BLOCK name=DOOR", "LINE from=0,0 to=1,0", "ENDBLOCK",
                    "LAYER name=ROOMS.1",
                    "INSERT h=1B0 block=DOOR at=0,0", "INSERT h=1B1 block=DOOR at=5,0", "INSERT h=1B2 block=DOOR at=10,0",
                    "LWPOLYLINE h=1B3 layer=ROOMS.1 closed=1 v=0,0 v=5,0 v=5,2.5 v=0,2.5",
                    "LWPOLYLINE h=1B4 layer=ROOMS.1 closed=1 v=0,0 v=1,0 v=1,1 v=0,1",
                    "TEXT h=1B5 at=0,10 height=2.5 text=hello", "XDATA 1001=DSAC_SRCKEY 1000=K1",
                    "TEXT h=1B6 at=0,20 height=2.5 text=other", "XDATA 1001=DSAC_SRCKEY 1000=K2",
                    "DICT path=DSXLTOOL3EXP",
                    $"XRECORD path=DSXLTOOL3EXP/00000 300=BLOCK(DOOR).COUNT 301=""{BokPth}"" 302=PrpCnt 303=3 304=10",
                    $"XRECORD path=DSXLTOOL3EXP/00001 300=LAYER(ROOMS.1).AREA 301=""{BokPth}"" 302=PrpAre 303=3 304=2",
                    $"XRECORD path=DSXLTOOL3EXP/00002 300=SYSVAR.DWGNAME 301=""{BokPth}"" 302=PrpNam 303=0 304=0",
                    $"XRECORD path=DSXLTOOL3EXP/00003 300=TEXT(K1).TEXTSTRING 301=""{BokPth}"" 302=PrpTxt 303=0 304=0")
        ExcelOn()
        RunCommand("XLPROPUPDATE")
        SaveBooks()
        ' A count is never scaled; the area of the layer's two outlines (12.5 + 1) is, by 2.
        Assert.Equal("3", BookCell(BokPth, "A1"))
        Assert.Equal("27", BookCell(BokPth, "A2"))
        Assert.Equal("AnnoPropTests-prop.dwg", BookCell(BokPth, "A3"))
        Assert.Equal("hello", BookCell(BokPth, "A4"))

        ' The next drawing's update writes its own links only, not again those of the last one.
        Dim OthPth = NameBook(MakeBook("AnnoPropTests-prop2.xlsx", "A1", "x"), "OthNam", "C3")
        Using Bok As New XLWorkbook(BokPth)
            Bok.Worksheet("Sheet1").Cell("A1").Value = "kept"
            Bok.Save()
        End Using
        OpenDrawing("AnnoPropTests-prop2.dwg",
                    "DICT path=DSXLTOOL3EXP",
                    $"XRECORD path=DSXLTOOL3EXP/00000 300=SYSVAR.DWGNAME 301=""{OthPth}"" 302=OthNam 303=0 304=0")
        RunCommand("XLPROPUPDATE")
        SaveBooks()
        Assert.Equal("AnnoPropTests-prop2.dwg", BookCell(OthPth, "C3"))
        Assert.Equal("kept", BookCell(BokPth, "A1"))
    End Sub

    <Fact>
    Public Sub PropLinksAddChangeDeleteSortAndPick()
        Dim BokPth = MakeBook("AnnoPropTests-links.xlsx", "A1", "x")
        OpenDrawing("AnnoPropTests-links.dwg",
                    "BLOCK name=DOOR", "LINE from=0,0 to=1,0", "ENDBLOCK",
                    "INSERT h=1C0 block=DOOR at=0,0", "INSERT h=1C1 block=DOOR at=5,0",
                    "TEXT h=1C2 at=0,10 height=2.5 text=hello", "XDATA 1001=DSAC_SRCKEY 1000=K7",
                    "LINE h=1C3 from=0,20 to=10,20",
                    "DICT path=DSXLTOOL3EXP",
                    $"XRECORD path=DSXLTOOL3EXP/00000 300=LAYER(A.B).AREA 301=""{BokPth}"" 302=OldAre 303=3 304=2",
                    $"XRECORD path=DSXLTOOL3EXP/00001 300=SYSVAR.DWGNAME 301=""{BokPth}"" 302=OldNam 303=0 304=0")
        ExcelOn(BokPth, "Sheet1!B2")
        Dim OldCnt = 0
        Dim AddLst As New List(Of String)
        Dim RulTxt = ""
        Using DlgDrv As New Dialogs
            DlgDrv.OnForm(Of belsaro.SecPropLinkMgr)(
                Sub(Frm)
                    Dim ExpLst = Ctl(Of ListBox)(Frm, "ExpLst")
                    OldCnt = ExpLst.Items.Count
                    Ctl(Of RadioButton)(Frm, "MoveDown").Checked = True
                    ' A block chosen from the drawing's blocks, then two objects picked in the drawing.
                    Ctl(Of ComboBox)(Frm, "ObjTypes").SelectedItem = "BLOCK"
                    Ctl(Of ComboBox)(Frm, "ObjProps").SelectedItem = "COUNT"
                    Press(Frm, "ExpAdd")
                    Ctl(Of ComboBox)(Frm, "ObjTypes").SelectedItem = "TEXT"
                    Ctl(Of ComboBox)(Frm, "ObjProps").SelectedItem = "TEXTSTRING"
                    Press(Frm, "ExpAdd")
                    Ctl(Of ComboBox)(Frm, "ObjTypes").SelectedItem = "LINE"
                    Ctl(Of ComboBox)(Frm, "ObjProps").SelectedItem = "LENGTH"
                    Press(Frm, "ExpAdd")
                    AddLst.AddRange(ExpLst.Items.Cast(Of String))
                    ' Change the cell of the second stored link (a factor that is no number counts 0), delete the first, sort.
                    ExpLst.SelectedIndex = 1
                    Ctl(Of TextBox)(Frm, "CelNam").Text = "NewNam"
                    Ctl(Of TextBox)(Frm, "FactorValue").Text = "x2"
                    Press(Frm, "ExpUpd")
                    ExpLst.SelectedIndex = 0
                    RulTxt = Ctl(Of Label)(Frm, "RuleLabel").Text & " " & Ctl(Of TextBox)(Frm, "FactorValue").Text
                    Press(Frm, "ExpDel")
                    Press(Frm, "ExpSrt")
                    Press(Frm, "Accept")
                End Sub)
            DlgDrv.OnForm(Of Form)(
                Sub(Frm)
                    Ctl(Of ListBox)(Frm, "SelLst").SelectedItem = "DOOR"
                    Press(Frm, "BtnAcc")
                End Sub)
            RunCommand("XLPROPLINKS", "1C2", "1C3")
            Assert.Equal(0, DlgDrv.Pending)
            Assert.Empty(DlgDrv.Boxes)
        End Using
        Assert.Equal(2, OldCnt)
        ' The rule's property follows its last dot; the layer's name holds one.
        Assert.Equal($"Rule: LAYER(A.B).AREA {2:0.0000}", RulTxt)
        ' The text's key is reused; the line gets a new one.
        Assert.Equal({"K7"}, XdaOf("1C2", "DSAC_SRCKEY"))
        Dim NewKey = XdaOf("1C3", "DSAC_SRCKEY").Single
        Assert.Matches("^[0-9]{17}$", NewKey)
        Assert.Equal({"LAYER(A.B).AREA", "SYSVAR.DWGNAME", "BLOCK(DOOR).COUNT", "TEXT(K7).TEXTSTRING", $"LINE({NewKey}).LENGTH"}, AddLst)
        Dim StoLnk = StoredLinks()
        Assert.Equal(4, StoLnk.Count)
        Assert.StartsWith($"00000:BLOCK(DOOR).COUNT|{BokPth}|XLTOOL_", StoLnk(0))
        Assert.StartsWith($"00001:LINE({NewKey}).LENGTH|{BokPth}|XLTOOL_", StoLnk(1))
        Assert.Equal($"00002:SYSVAR.DWGNAME|{BokPth}|NewNam|0|0", StoLnk(2))
        Assert.StartsWith($"00003:TEXT(K7).TEXTSTRING|{BokPth}|XLTOOL_", StoLnk(3))
        ' Each link added wrote its value into the active cell, which then moved down.
        SaveBooks()
        Assert.Equal("2", BookCell(BokPth, "B2"))
        Assert.Equal("hello", BookCell(BokPth, "B3"))
        Assert.Equal("10", BookCell(BokPth, "B4"))
        Using Bok As New XLWorkbook(BokPth)
            Assert.Equal("Sheet1!$B$2", Bok.DefinedName(StoLnk(0).Split("|"c)(2)).RefersTo)
            Assert.Equal("Sheet1!$B$4", Bok.DefinedName(StoLnk(1).Split("|"c)(2)).RefersTo)
        End Using
    End Sub

End Class
