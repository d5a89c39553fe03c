' Stand-in for AutoCAD's AcCoreConsole.exe: the program without a window, printing its command line
' to stdout.
'   AcCoreConsole.exe [/i drawing] /s script
' opens the drawing (else a new one) and runs the script to its end or to QUIT; without /s it reads
' the lines from stdin instead. The exit code is 0.
Namespace AcadStandIn

    Public Module CoreConsole

        ''' <summary>
        ''' AutoCAD's own program is not managed: a plug-in finds no entry assembly, and My.Application
        ''' describes the plug-in itself. The session runs in a domain of its own to be the same.
        ''' </summary>
        Public Function Main(Args As String()) As Integer
            Dim AcdDom = AppDomain.CreateDomain("AcCoreConsole", Nothing, AppDomain.CurrentDomain.SetupInformation)
            AcdDom.SetData("Args", Args)
            AcdDom.DoCallBack(AddressOf RunSession)
            Dim ExtCod = CInt(AcdDom.GetData("ExitCode"))
            ' Unloading ends what the session started, such as a running Excel.
            AppDomain.Unload(AcdDom)
            Return ExtCod
        End Function

        Private Sub RunSession()
            AppDomain.CurrentDomain.SetData("ExitCode", Session(CType(AppDomain.CurrentDomain.GetData("Args"), String())))
        End Sub

        Private Function Session(Args As String()) As Integer
            AddHandler Host.Written, Sub(Text) Console.Write(Text)
            Dim DwgFil = "", ScrFil = ""
            For Ndx = 0 To Args.Length - 2
                Select Case Args(Ndx).ToLowerInvariant
                    Case "/i" : DwgFil = Args(Ndx + 1)
                    Case "/s" : ScrFil = Args(Ndx + 1)
                End Select
            Next
            Try
                If DwgFil <> "" Then Host.Open(DwgFil) Else Host.NewDrawing()
            Catch ex As Exception
                Host.Write("Cannot open " & DwgFil & ": " & ex.Message & vbLf)
                Host.NewDrawing()
            End Try
            If ScrFil <> "" Then
                Host.RunScript(ScrFil)
            Else
                Host.Waiter = Function() ReadLine()
                Do While Not Host.Quitting AndAlso ReadLine()
                    Host.Run()
                Loop
            End If
            Console.WriteLine()
            Return 0
        End Function

        ''' <summary>Queues a line from stdin; False at its end.</summary>
        Private Function ReadLine() As Boolean
            Dim LinTxt = Console.ReadLine
            If LinTxt IsNot Nothing Then Host.Enter(LinTxt)
            Return LinTxt IsNot Nothing
        End Function

    End Module

End Namespace
