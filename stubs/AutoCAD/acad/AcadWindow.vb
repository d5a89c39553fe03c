' Stand-in for AutoCAD's program acad.exe: a window titled like AutoCAD's main window, with the
' command line's history, one input line and a status bar. It has no drawing area.
'   acad.exe [drawing] [/ld plugin.dll] [/s script]
' opens the drawing (else a new one), NETLOADs the plug-in and runs the script; with XLSTANDIN_WORKBOOK
' set, Excel (the stand-in's session) is started on that workbook before the script and the first
' typed command, as a user has it open. A typed line runs as a command, or answers the prompt a
' command or a dialog waits at (the window keeps pumping its messages).
Imports System.Drawing
Imports System.Windows.Forms

Namespace AcadStandIn

    Public Class AcadWindow
        Inherits Form

        Private ReadOnly HisBox As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
                                                     .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private ReadOnly InpBox As New TextBox With {.Dock = DockStyle.Bottom, .Font = New Font(FontFamily.GenericMonospace, 9)}
        ' The status bar: the text of MODEMACRO, read a few times a second.
        Private ReadOnly StaLbl As New Label With {.Dock = DockStyle.Bottom, .Height = 20, .BorderStyle = BorderStyle.Fixed3D}
        Private ReadOnly StaTmr As New Timer With {.Interval = 250, .Enabled = True}
        Private ReadOnly StaArg As String()
        Private ClsAsk As Boolean

        ''' <summary>
        ''' AutoCAD's own program is not managed: a plug-in finds no entry assembly, and My.Application
        ''' describes the plug-in itself. The session runs in a domain of its own to be the same.
        ''' </summary>
        <STAThread>
        Public Shared Sub Main(Args As String())
            Dim AcdDom = AppDomain.CreateDomain("AutoCAD", Nothing, AppDomain.CurrentDomain.SetupInformation)
            AcdDom.SetData("Args", Args)
            AcdDom.DoCallBack(AddressOf RunSession)
            ' Unloading ends what the session started, such as a running Excel.
            AppDomain.Unload(AcdDom)
        End Sub

        Private Shared Sub RunSession()
            Application.EnableVisualStyles()
            ' As in AutoCAD, an exception from a dialog's event is written on the command line and the session goes on.
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
            AddHandler Application.ThreadException, AddressOf DialogException
            Application.Run(New AcadWindow(CType(AppDomain.CurrentDomain.GetData("Args"), String())))
        End Sub

        ''' <summary>
        ''' An exception from a dialog's event is written as Host writes one that leaves a command. Windows
        ''' lets the mouse go after a click whose handler threw; Mono keeps it on that control until the next
        ''' click, so it is let go here.
        ''' </summary>
        Private Shared Sub DialogException(sender As Object, e As Threading.ThreadExceptionEventArgs)
            Host.Report(Host.LastCommand, e.Exception)
            For Each OpnFrm As Form In Application.OpenForms
                FreeMouse(OpnFrm)
            Next
        End Sub

        Private Shared Sub FreeMouse(Ctl As Control)
            If Ctl.Capture Then Ctl.Capture = False
            For Each SubCtl As Control In Ctl.Controls
                FreeMouse(SubCtl)
            Next
        End Sub

        Public Sub New(Args As String())
            StaArg = Args
            Text = Host.Caption
            ClientSize = New Size(800, 400)
            ' AutoCAD's main window fills the screen, and the dialogs centre on it.
            WindowState = FormWindowState.Maximized
            Controls.Add(HisBox)
            Controls.Add(InpBox)
            Controls.Add(StaLbl)
            AddHandler StaTmr.Tick, Sub() StaLbl.Text = CStr(Host.Variables("MODEMACRO"))
            ' Closed while a dialog's prompt waited: the window closes once the prompt has ended.
            AddHandler StaTmr.Tick, Sub() If ClsAsk AndAlso Not Host.Busy AndAlso Not IsDisposed Then Close()
            AddHandler Host.Written, AddressOf ShowText
            AddHandler Host.CaptionChanged, Sub() Text = Host.Caption
            AddHandler InpBox.KeyDown, AddressOf InputKey
            Host.Owner = Me
            Host.Waiter = AddressOf WaitLine
        End Sub

        ''' <summary>
        ''' Once shown: the drawing, the plug-in, the user's Excel and the script of the command line.
        ''' </summary>
        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            InpBox.Focus()
            BeginInvoke(New Action(AddressOf StartUp))
        End Sub

        Private Sub StartUp()
            Dim DwgFil = "", PlgFil = "", ScrFil = ""
            Dim Ndx = 0
            Do While Ndx < StaArg.Length
                Select Case StaArg(Ndx).ToLowerInvariant
                    Case "/ld" : Ndx += 1 : If Ndx < StaArg.Length Then PlgFil = StaArg(Ndx)
                    Case "/s" : Ndx += 1 : If Ndx < StaArg.Length Then ScrFil = StaArg(Ndx)
                    Case Else : DwgFil = StaArg(Ndx)
                End Select
                Ndx += 1
            Loop
            Try
                If DwgFil <> "" Then Host.Open(DwgFil) Else Host.NewDrawing()
            Catch ex As Exception
                Host.Write("Cannot open " & DwgFil & ": " & ex.Message & vbLf)
                Host.NewDrawing()
            End Try
            If PlgFil <> "" Then Host.NetLoad(PlgFil)
            If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("XLSTANDIN_WORKBOOK")) Then
                Try
                    CreateObject("Excel.Application")
                Catch ex As Exception
                    Host.Write("Cannot start Excel: " & ex.Message & vbLf)
                End Try
            End If
            If ScrFil <> "" Then Host.RunScript(ScrFil)
            If Host.Quitting OrElse ClsAsk Then Close()
        End Sub

        Private Sub ShowText(Text As String)
            If Not IsDisposed Then HisBox.AppendText(Text.Replace(vbLf, vbCrLf))
        End Sub

        ''' <summary>
        ''' Enter queues the typed line; at the command prompt it runs.
        ''' </summary>
        Private Sub InputKey(sender As Object, e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter Then Return
            e.SuppressKeyPress = True
            Dim LinTxt = InpBox.Text
            InpBox.Clear()
            Host.Enter(LinTxt)
            If Host.Busy Then Return
            Host.Run()
            If Host.Quitting OrElse ClsAsk Then Close()
        End Sub

        ''' <summary>
        ''' While a prompt waits: pumps messages so that a line can be typed; False once closing.
        ''' </summary>
        Private Function WaitLine() As Boolean
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            Return Not (ClsAsk OrElse IsDisposed)
        End Function

        ''' <summary>
        ''' Closing while a command waits cancels its prompt first; the window closes after it.
        ''' </summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If Host.Busy Then
                ClsAsk = True
                e.Cancel = True
            End If
            MyBase.OnFormClosing(e)
        End Sub

    End Class

End Namespace
