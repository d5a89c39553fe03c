Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports AcadStandIn
Imports Xunit

''' <summary>
''' Load, licence, hookup and About: what NETLOAD of belsaro.dll starts, behind the licence.
''' </summary>
<Collection("Host")>
Public Class StartTests

    <Fact>
    Public Sub LoadWithoutLicenceSaysDisabledAndStops()
        ' Start NETLOADs belsaro.dll once for every test in the collection and keeps the message
        ' boxes that load showed.
        Start()
        Assert.Contains("BELSARO application is disabled.", LoadBoxes)
        ' The exception of Initialize reaches the command line, and the hookup never ran.
        Assert.Null(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Licence", "Server", Nothing))
    End Sub

    ''' <summary>
    ''' The host's load stops before the hookup, so DelayedHookup is called by hand on an AppStartup
    ''' whose Initialize already threw.
    ''' </summary>
    <Fact>
    Public Sub HookupRegistersAutoloadMenuAndBanner()
        OpenDrawing("hookup.dwg")
        ' The hookup runs behind the licence: Initialize stops at the check, then it is called.
        Dim StaApp = RefusedStartup()
        StaApp.DelayedHookup()
        ' The key path is built from the product root key the host reports, so the test follows
        ' whatever root the host uses.
        Dim RegKey = "HKEY_CURRENT_USER\" & Autodesk.AutoCAD.DatabaseServices.HostApplicationServices.Current.MachineRegistryProductRootKey & "\Applications\BELSARO"
        Assert.Equal(Path.Combine(Host.Folder, "belsaro.dll"), My.Computer.Registry.GetValue(RegKey, "LOADER", Nothing))
        Assert.Equal(2, My.Computer.Registry.GetValue(RegKey, "LOADCTRLS", Nothing))
        Dim GrpNms As New List(Of String)
        ' MenuGroups is walked late-bound through Object, so Name is resolved at run time.
        For Each MnuGrp As Object In Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.MenuGroups()
            GrpNms.Add(MnuGrp.Name)
        Next
        Assert.Contains("BELSARO", GrpNms)
        Assert.Contains("*** BELSARO Registered for Autoloading ***", Host.Log)
        Assert.Contains("DS> AlreMex BELSARO 15.0", Host.Log)
    End Sub

    <Fact>
    Public Sub AboutRefusesBadEntriesAndTheServerRefusesActivation()
        Start()
        Dim SrvPrt = 18517
        ' The server gets the port and a sixty-second limit, and its address goes to the registry
        ' value the licence code reads.
        Using SrvPrc = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(Host.Folder, "LicenceServer.exe")}"" {SrvPrt} --seconds 60") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Licence", "Server", $"http://127.0.0.1:{SrvPrt}")
            ' The pause gives the server time to start listening. No readiness check is made.
            Threading.Thread.Sleep(1500)
            Dim PrdTxt = "", ComTxt = ""
            Using DlgDrv As New Dialogs
                ' All four presses run in one step inside the modal About dialog. The Dialogs
                ' timer answers each refusal box while the click waits, so the presses run in
                ' order.
                DlgDrv.OnForm(Of belsaro.AppAbout)(
                    Sub(Frm)
                        PrdTxt = Ctl(Of Label)(Frm, "PrdNam").Text
                        ComTxt = Ctl(Of Label)(Frm, "ComNam").Text
                        ' Each entry is corrected just before the next press, so each press trips
                        ' the next check in turn: empty name, bad email, bad serial, then the
                        ' server's refusal.
                        Ctl(Of TextBox)(Frm, "UserName").Text = ""
                        Press(Frm, "ActivateButton")
                        Ctl(Of TextBox)(Frm, "UserName").Text = "Ann"
                        Ctl(Of TextBox)(Frm, "Email").Text = "ann-at-example"
                        Press(Frm, "ActivateButton")
                        Ctl(Of TextBox)(Frm, "Email").Text = "ann@example.org"
                        Ctl(Of TextBox)(Frm, "AppSerial").Text = "ABC-1"
                        Press(Frm, "ActivateButton")
                        Ctl(Of TextBox)(Frm, "AppSerial").Text = "BELSARO-1234-5678-9012"
                        Press(Frm, "ActivateButton")
                        ' Closing ends the modal dialog so XLABOUT returns to the test.
                        Frm.Close()
                    End Sub)
                RunCommand("XLABOUT")
                Assert.Equal({"Empty User Name", "Incorrect Email Address", "Invalid Serial Number", "Activation failed!"}, DlgDrv.Boxes)
            End Using
            Assert.Equal("BELSARO", PrdTxt)
            Assert.Equal("AlreMex", ComTxt)
            ' The server is killed before its output is read, so ReadToEnd reaches the end of the
            ' stream.
            SrvPrc.Kill()
            Assert.Contains("POST /activate", SrvPrc.StandardOutput.ReadToEnd)
            ' Removing the key leaves later tests with no server set. False means a missing key
            ' raises no error.
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\AlreMex\BELSARO\Licence", False)
        End Using
    End Sub

End Class
