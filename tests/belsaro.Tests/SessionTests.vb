Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports AcadStandIn
Imports Xunit

''' <summary>
''' Excel sessions (list and end, end the untitled), the clipboard's picture, the demo notice, and
''' acad.exe started as README gives it (AcCoreConsole.exe's start is BatchTests').
''' </summary>
<Collection("Host")>
Public Class SessionTests

    <Fact>
    Public Sub SessionsListsExcelAndEndsThePicked()
        Start()
        ' ExcelOn first kills every running EXCEL and waits until none is listed, so the Single
        ' call below finds exactly one process or throws.
        ExcelOn(MakeBook("SessionTests-list.xlsx", "A1", "one"), "Sheet1!A1")
        ' The Single call on the next line holds only if this reaches the Excel that ExcelOn
        ' started rather than a second one. Once that process ends, calls through XlsApp fail with
        ' COMException.
        Dim XlsApp = CreateObject("Excel.Application")
        Dim OwnPrc = Process.GetProcessesByName("EXCEL").Single
        ' Another Excel of the machine, that is not picked.
        Dim OthExe = Path.Combine(WorkDir, "EXCEL")
        ' With its standard input redirected and left open, cat waits on that input, so this copy
        ' named EXCEL keeps running until the test kills it.
        File.Copy(If(File.Exists("/bin/cat"), "/bin/cat", "/usr/bin/cat"), OthExe, True)
        Using OthPrc = Process.Start(New ProcessStartInfo(OthExe) With {.UseShellExecute = False, .RedirectStandardInput = True})
            ' Listed by its name once it runs its own program, a moment after it has started.
            Dim EndTim = Now.AddSeconds(5)
            ' The poll gives up after five seconds, so a process that never appears makes the
            ' count assertion fail rather than hanging the test.
            Do Until Process.GetProcessesByName("EXCEL").Any(Function(p) p.Id = OthPrc.Id) OrElse Now > EndTim
                Threading.Thread.Sleep(20)
            Loop
            Dim LstItm As New List(Of String)
            ' The step is queued before RunCommand because the list dialog is modal. Only the
            ' Dialogs timer, ticking inside its message loop, can act on it while the command
            ' blocks.
            Using DlgDrv As New Dialogs
                DlgDrv.OnForm(Of Form)(
                    Sub(Frm)
                        ' Each list item begins with the process id in braces and a space, which
                        ' is how both the pick and the later assertion find entries.
                        Dim SelLst = Ctl(Of ListBox)(Frm, "SelLst")
                        LstItm.AddRange(SelLst.Items.Cast(Of String))
                        ' FindIndex gives -1 when no item matches, which leaves nothing selected.
                        SelLst.SelectedIndex = LstItm.FindIndex(Function(i) i.StartsWith("{" & OwnPrc.Id & "} "))
                        Press(Frm, "BtnAcc")
                    End Sub)
                Dim LogTxt = RunCommand("XLSESSIONS")
                ' A Pending count of zero shows the queued step ran, so the list dialog really
                ' appeared.
                Assert.Equal(0, DlgDrv.Pending)
                Assert.DoesNotContain("Unhandled", LogTxt)
            End Using
            ' Two entries means exactly the Excel from ExcelOn and the copied cat: no other EXCEL
            ' was running.
            Assert.Equal(2, LstItm.Count)
            Assert.Contains(LstItm, Function(i) i.StartsWith("{" & OthPrc.Id & "} "))
            ' The picked process exits, while the other one is shown still running afterwards.
            Assert.True(OwnPrc.WaitForExit(5000))
            Assert.Throws(Of COMException)(Function() XlsApp.Workbooks.Count)
            Assert.False(OthPrc.HasExited)
            ' Nothing else ends the cat copy, so it is killed and awaited before Using disposes
            ' it.
            OthPrc.Kill()
            OthPrc.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' The audit's log must name the Excel process id and a count of one. Afterwards XLSESSIONS
    ''' finds no session and shows a single message box.
    ''' </summary>
    <Fact>
    Public Sub SessionAuditEndsTheUntitledThenNoneIsListed()
        Start()
        ExcelOn(MakeBook("SessionTests-audit.xlsx", "A1", "one"), "Sheet1!A1")
        Dim XlsApp = CreateObject("Excel.Application")
        ' The process is taken before the audit so its id can be matched in the log and its exit
        ' awaited.
        Dim ExlPrc = Process.GetProcessesByName("EXCEL").Single
        Dim LogTxt = RunCommand("XLSESSIONAUDIT")
        Assert.Contains("DS> Terminating (" & ExlPrc.Id & ")", LogTxt)
        Assert.Contains("DS> Terminated (1) Untitled Excel Sessions", LogTxt)
        Assert.True(ExlPrc.WaitForExit(5000))
        Assert.Throws(Of COMException)(Function() XlsApp.Workbooks.Count)
        Using DlgDrv As New Dialogs
            RunCommand("XLSESSIONS")
            ' Boxes holds every message box text in the order shown, so comparing the whole array
            ' also proves no other box appeared.
            Assert.Equal({"No Running Sessions Detected"}, DlgDrv.Boxes)
        End Using
    End Sub

    ''' <summary>
    ''' Plain text on the clipboard is no image, so XLPASTECLIP must stop with its message before
    ''' prompting for an insertion point.
    ''' </summary>
    <Fact>
    Public Sub PasteClipWithoutPictureSaysSo()
        ' OpenDrawing runs Start and clears the host log, so the log returned afterwards holds
        ' only this command's output.
        OpenDrawing("SessionTests-clip.dwg")
        Clipboard.SetText("SessionTests")
        Using DlgDrv As New Dialogs
            Dim LogTxt = RunCommand("XLPASTECLIP")
            Assert.Equal({"Clipboard Does Not Contain Image"}, DlgDrv.Boxes)
            Assert.DoesNotContain("Insertion Point", LogTxt)
        End Using
    End Sub

    ''' <summary>
    ''' DemoMessage is called directly, not through a command, and the single box it shows must
    ''' carry the count passed in.
    ''' </summary>
    <Fact>
    Public Sub DemoMessageShowsTheCountGiven()
        Start()
        Using DlgDrv As New Dialogs
            belsaro.AppBuildStat.DemoMessage(85)
            Assert.Contains("contain less than 85 objects.", DlgDrv.Boxes.Single)
        End Using
    End Sub

    ''' <summary>
    ''' acad.exe runs as its own process under mono, with the drawing and /ld naming belsaro.dll.
    ''' The test reads its trace output and the X display's window titles.
    ''' </summary>
    <Fact>
    Public Sub AcadOpensTheDrawingAndLoadsThePlugIn()
        Start()
        Dim DwgPth = Path.Combine(WorkDir, "SessionTests-start.dwg")
        ' The drawing is the same text format OpenDrawing writes: the version tag line, then one
        ' LINE entity.
        File.WriteAllLines(DwgPth, {"AC1032", "LINE from=0,0 to=10,0"})
        Dim StaInf As New ProcessStartInfo("mono", $"""{Path.Combine(Host.Folder, "acad.exe")}"" ""{DwgPth}"" /ld ""{Path.Combine(Host.Folder, "belsaro.dll")}""") With
            {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' The plug-in's trace (Initialize writes its steps to it) goes to the process's output.
        StaInf.EnvironmentVariables("MONO_TRACE_LISTENER") = "Console.Out"
        ' Output lines arrive on another thread, so the handler adds them under a lock while the
        ' loop below polls a copy.
        Dim TrcLns As New List(Of String)
        Using AcdPrc = Process.Start(StaInf)
            AddHandler AcdPrc.OutputDataReceived,
                Sub(s, e)
                    SyncLock TrcLns
                        ' e.Data is Nothing when the output stream closes, so the list can end
                        ' with a null entry.
                        TrcLns.Add(e.Data)
                    End SyncLock
                End Sub
            AcdPrc.BeginOutputReadLine()
            Dim EndTim = Now.AddSeconds(60)
            ' Polling stops at the no-licence trace line, at process exit or after sixty seconds,
            ' whichever comes first.
            Do Until Now > EndTim OrElse AcdPrc.HasExited OrElse TrcLns.ToArray.Contains("DS: BELSARO No License, disabling application")
                Threading.Thread.Sleep(200)
            Loop
            ' Its message box "BELSARO application is disabled." now holds it, over the window.
            Threading.Thread.Sleep(1000)
            ' Titles are read while the process still runs, before it is killed.
            Dim WinTit = WindowTitles()
            Dim PrcRun = Not AcdPrc.HasExited
            ' PrcRun keeps whether the process was still alive, since an exit before this point
            ' means nothing held it open.
            If PrcRun Then AcdPrc.Kill()
            AcdPrc.WaitForExit(5000)
            Assert.Contains("DS: belsaro Initialize", TrcLns)
            Assert.Contains("DS: BELSARO No License, disabling application", TrcLns)
            Assert.True(PrcRun)
            Assert.Contains("Autodesk AutoCAD - [SessionTests-start.dwg]", WinTit)
        End Using
    End Sub

    ''' <summary>The titles of the X display's top-level windows (acad.exe is another process).</summary>
    Private Shared Function WindowTitles() As List(Of String)
        Dim TitLst As New List(Of String)
        ' With a null display name, Xlib uses the DISPLAY environment variable.
        Dim DspHnd = XOpenDisplay(IntPtr.Zero)
        Dim RooWin, ParWin, ChdArr As IntPtr, ChdCnt As Integer
        ' XQueryTree fills ChdArr with the root window's direct children, ChdCnt of them, so only
        ' top-level windows are read, not nested ones.
        XQueryTree(DspHnd, XDefaultRootWindow(DspHnd), RooWin, ParWin, ChdArr, ChdCnt)
        For Ndx = 0 To ChdCnt - 1
            Dim WinNam As IntPtr
            ' Window ids are pointer-sized, so child Ndx sits at Ndx times IntPtr.Size. XFetchName
            ' gives zero or a null name for unnamed windows, which are skipped.
            If XFetchName(DspHnd, Marshal.ReadIntPtr(ChdArr, Ndx * IntPtr.Size), WinNam) <> 0 AndAlso WinNam <> IntPtr.Zero Then
                TitLst.Add(Marshal.PtrToStringAnsi(WinNam))
                ' The name is an Xlib allocation, freed once copied into a managed string.
                XFree(WinNam)
            End If
        Next
        ' The child array is likewise Xlib memory and is freed only when one was returned.
        If ChdArr <> IntPtr.Zero Then XFree(ChdArr)
        XCloseDisplay(DspHnd)
        Return TitLst
    End Function

    ''' <summary>
    ''' Display pointers and Window ids, which Xlib declares as unsigned long, are passed as IntPtr.
    ''' The ByRef parameters receive the out values the functions write.
    ''' </summary>
    <DllImport("libX11")>
    Private Shared Function XOpenDisplay(DspNam As IntPtr) As IntPtr
    End Function

    <DllImport("libX11")>
    Private Shared Function XDefaultRootWindow(DspHnd As IntPtr) As IntPtr
    End Function

    <DllImport("libX11")>
    Private Shared Function XQueryTree(DspHnd As IntPtr, WinHnd As IntPtr, ByRef RooWin As IntPtr, ByRef ParWin As IntPtr, ByRef ChdArr As IntPtr, ByRef ChdCnt As Integer) As Integer
    End Function

    <DllImport("libX11")>
    Private Shared Function XFetchName(DspHnd As IntPtr, WinHnd As IntPtr, ByRef WinNam As IntPtr) As Integer
    End Function

    <DllImport("libX11")>
    Private Shared Function XFree(DatPtr As IntPtr) As Integer
    End Function

    <DllImport("libX11")>
    Private Shared Function XCloseDisplay(DspHnd As IntPtr) As Integer
    End Function

End Class
