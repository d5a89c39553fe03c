' Stand-in for BELSARO's licence server: the HTTP service that SupExtRegister asks, at the address of
' the registry value HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Licence\Server, to activate,
' deactivate and validate a licence (POST <server>/activate, /deactivate, /validate with the fields
' product, serial, user and email as form data). This one grants nothing: it answers every request
' with 403 and the body "refused", and logs each request line to stdout.
'
' Usage: LicenceServer.exe <port> [--seconds N]
' It listens on http://127.0.0.1:<port>/ and stops on Ctrl+C, or at the end of stdin, or, when
' --seconds is given, after N seconds instead of at the end of stdin (so that it can run in the
' background with no stdin).

Imports System.Net
Imports System.Threading

Module LicenceServer

    Private EndEvt As New ManualResetEvent(False)
    ' Held here so that it is not collected before it fires.
    Private EndTmr As Timer

    Function Main(ArgLst As String()) As Integer
        Dim PrtNum As Integer = 0
        Dim SecNum As Integer = 0

        If ArgLst.Length < 1 OrElse Not Integer.TryParse(ArgLst(0), PrtNum) OrElse PrtNum < 1 OrElse PrtNum > 65535 Then
            Return Usage()
        End If
        If ArgLst.Length = 3 AndAlso ArgLst(1) = "--seconds" Then
            If Not Integer.TryParse(ArgLst(2), SecNum) OrElse SecNum < 1 Then Return Usage()
        ElseIf ArgLst.Length <> 1 Then
            Return Usage()
        End If

        Dim SrvLsn As New HttpListener
        SrvLsn.Prefixes.Add("http://127.0.0.1:" & PrtNum & "/")
        SrvLsn.Start()
        Console.WriteLine("Licence server stand-in on http://127.0.0.1:" & PrtNum & "/ (refuses every request)")

        AddHandler Console.CancelKeyPress, Sub(Sdr, Arg)
                                               Arg.Cancel = True
                                               EndEvt.Set()
                                           End Sub
        If SecNum > 0 Then
            EndTmr = New Timer(Sub(StaObj) EndEvt.Set(), Nothing, SecNum * 1000, Timeout.Infinite)
        Else
            Dim InpThr As New Thread(Sub()
                                         ' Reads stdin to its end, then stops the server.
                                         Try
                                             While Console.In.ReadLine() IsNot Nothing
                                             End While
                                         Catch
                                         End Try
                                         EndEvt.Set()
                                     End Sub)
            InpThr.IsBackground = True
            InpThr.Start()
        End If

        Dim LsnThr As New Thread(Sub() Serve(SrvLsn))
        LsnThr.IsBackground = True
        LsnThr.Start()

        EndEvt.WaitOne()
        Try
            SrvLsn.Stop()
            SrvLsn.Close()
        Catch
        End Try
        Console.WriteLine("Licence server stand-in stopped")
        Return 0
    End Function

    ''' <summary>
    ''' Answers each request, one after the other, with a refusal until the listener stops.
    ''' </summary>
    Private Sub Serve(SrvLsn As HttpListener)
        Dim BdyByt As Byte() = Text.Encoding.ASCII.GetBytes("refused")

        While SrvLsn.IsListening
            Dim ReqCtx As HttpListenerContext
            Try
                ReqCtx = SrvLsn.GetContext()
            Catch
                Exit While
            End Try
            Try
                Dim SrvReq As HttpListenerRequest = ReqCtx.Request
                Console.WriteLine(SrvReq.HttpMethod & " " & SrvReq.RawUrl & " HTTP/" & SrvReq.ProtocolVersion.ToString)
                ' The form data is read and dropped: no licence is granted whatever it holds.
                Using ReqRdr As New IO.StreamReader(SrvReq.InputStream)
                    ReqRdr.ReadToEnd()
                End Using
                Dim SrvRes As HttpListenerResponse = ReqCtx.Response
                SrvRes.StatusCode = 403
                SrvRes.ContentType = "text/plain"
                SrvRes.ContentLength64 = BdyByt.Length
                SrvRes.OutputStream.Write(BdyByt, 0, BdyByt.Length)
                SrvRes.Close()
            Catch Exc As Exception
                Console.WriteLine("error: " & Exc.Message)
            End Try
        End While
    End Sub

    Private Function Usage() As Integer
        Console.Error.WriteLine("Usage: LicenceServer.exe <port> [--seconds N]")
        Return 2
    End Function

End Module
