' Stand-in for Microsoft Excel's Application object, the COM class "Excel.Application" that the plug-in
' reaches late-bound (CreateObject, and GetActiveObject, which on Mono creates one while a
' process named EXCEL runs).
'
' Every Application made in a process is a view of the one running Excel of that process (Session).
' While it runs, a process named EXCEL runs too: a copy of cat named EXCEL, in the folder xlstandin
' of the temp folder, reading a pipe from this process. It ends when Quit is called, when someone
' kills it (Process.GetProcessesByName("EXCEL") finds it), or with this process (which ends it, or
' if killed, closes the pipe); the session ends with it, and the next Application starts a new one.
' With XLSTANDIN_SAVE=1 the session's end saves each workbook changed since it was opened or saved
' (its cells, names, sheets, or only its active sheet or selection), as a user saves before closing
' Excel: to its own file, a new one as BookN.xlsx beside XLSTANDIN_WORKBOOK (else in the current
' folder); without it nothing is saved.
'
' The workbook a user has open before a command runs is given by environment variables, read when a
' session starts:
'   XLSTANDIN_WORKBOOK    path of an .xlsx that the session opens and makes active
'   XLSTANDIN_SELECTION   the selection in it, e.g. Sheet1!B2:D5 (without a sheet: the active sheet),
'                         or a picture on a sheet by its name, e.g. Sheet1!Picture 1
'   XLSTANDIN_ACTIVECELL  the active cell, e.g. C3 (optional; by default the selection's first cell)

''' <summary>
''' The running Excel of this process: its workbooks, the add-ins opened into it and its EXCEL
''' process. It ends with Quit or with that process.
''' </summary>
Friend Class Session

    Private Shared CurSes As Session
    Private Shared ReadOnly SesLck As New Object

    Friend ReadOnly Books As New List(Of Workbook)
    Friend ReadOnly AddIns As New List(Of String)
    Friend ActBook As Workbook
    Friend Visible As Boolean
    Friend BokCnt As Integer
    Private ExlPrc As Process
    Private Ended As Boolean

    Shared Sub New()
        ' A session still running when this process (or the application domain, as test runners
        ' unload theirs) ends takes its EXCEL process with it, so that this process collects it and
        ' no finished EXCEL is left listed for the system to collect.
        Dim EndSes As EventHandler = Sub() If CurSes IsNot Nothing AndAlso CurSes.Running Then CurSes.Finish()
        AddHandler AppDomain.CurrentDomain.ProcessExit, EndSes
        AddHandler AppDomain.CurrentDomain.DomainUnload, EndSes
    End Sub

    ''' <summary>
    ''' Returns the running session, or starts one when none runs or the last one has ended.
    ''' </summary>
    Friend Shared Function Join() As Session
        SyncLock SesLck
            If CurSes Is Nothing OrElse Not CurSes.Running Then
                Dim NewSes As New Session
                NewSes.Start()
                CurSes = NewSes
            End If
            Return CurSes
        End SyncLock
    End Function

    ''' <summary>
    ''' False once Quit was called or the EXCEL process has ended; the workbooks are closed then.
    ''' </summary>
    Friend ReadOnly Property Running As Boolean
        Get
            If Not Ended AndAlso ExlPrc.HasExited Then Finish()
            Return Not Ended
        End Get
    End Property

    ''' <summary>
    ''' Opens the user's workbook and selection given by the environment, in a visible Excel, then
    ''' starts the EXCEL process. A workbook that cannot be opened stops the start.
    ''' </summary>
    Private Sub Start()
        Dim FilNam As String = Environment.GetEnvironmentVariable("XLSTANDIN_WORKBOOK")
        If Not String.IsNullOrEmpty(FilNam) Then
            Visible = True
            Dim WrkBok As Workbook = New Workbooks(Me).Open(FilNam)
            Dim SelAdr As String = Environment.GetEnvironmentVariable("XLSTANDIN_SELECTION")
            If Not String.IsNullOrEmpty(SelAdr) Then WrkBok.Locate(SelAdr).Select()
            Dim ActAdr As String = Environment.GetEnvironmentVariable("XLSTANDIN_ACTIVECELL")
            If Not String.IsNullOrEmpty(ActAdr) Then WrkBok.Locate(ActAdr).Activate()
            WrkBok.SelMov = False
        End If
        ExlPrc = StartProcess()
        ' The process ended by someone ends the session at once.
        ExlPrc.EnableRaisingEvents = True
        AddHandler ExlPrc.Exited, Sub() Finish()
    End Sub

    ''' <summary>
    ''' Starts cat under the name EXCEL with its input on a pipe from this process, so that it runs
    ''' until it is killed or this process ends. The copy is made once and shared by all processes.
    ''' It returns once the process is listed under its name (a started process runs the program a
    ''' moment later), at most after two seconds.
    ''' </summary>
    Private Shared Function StartProcess() As Process
        Dim ExeNam As String = Path.Combine(Path.GetTempPath, "xlstandin", "EXCEL")
        If Not File.Exists(ExeNam) Then
            Directory.CreateDirectory(Path.GetDirectoryName(ExeNam))
            Dim TmpNam As String = ExeNam & "." & Process.GetCurrentProcess.Id
            File.Copy(If(File.Exists("/bin/cat"), "/bin/cat", "/usr/bin/cat"), TmpNam, True)
            Try
                File.Move(TmpNam, ExeNam)
            Catch ex As IOException
                ' Another process put its copy there first.
                File.Delete(TmpNam)
            End Try
        End If
        Dim NewPrc As Process = Process.Start(New ProcessStartInfo(ExeNam) With {.UseShellExecute = False, .RedirectStandardInput = True})
        Dim EndTim As Date = Date.Now.AddSeconds(2)
        Do Until NewPrc.HasExited OrElse Date.Now > EndTim OrElse Process.GetProcessesByName("EXCEL").Any(Function(LstPrc) LstPrc.Id = NewPrc.Id)
            Threading.Thread.Sleep(10)
        Loop
        Return NewPrc
    End Function

    ''' <summary>
    ''' Ends the session once, also when its EXCEL process ended (from another thread): a session
    ''' starting meanwhile waits for it.
    ''' </summary>
    Friend Sub Finish()
        SyncLock SesLck
            If Not Ended Then Shut()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Ends the session: the workbooks close, saved first with XLSTANDIN_SAVE=1 (see the top of the
    ''' file), else unsaved, and the EXCEL process is ended.
    ''' </summary>
    Private Sub Shut()
        Ended = True
        If Environment.GetEnvironmentVariable("XLSTANDIN_SAVE") = "1" Then SaveAll()
        For Each WrkBok As Workbook In Books
            WrkBok.XlsBok.Dispose()
        Next
        Books.Clear()
        AddIns.Clear()
        ActBook = Nothing
        If Not ExlPrc.HasExited Then
            ExlPrc.Kill()
            ExlPrc.WaitForExit(2000)
        End If
    End Sub

    ''' <summary>
    ''' Saves each changed workbook with its active sheet and selections; one that fails is told on
    ''' the error output and the others are still saved.
    ''' </summary>
    Private Sub SaveAll()
        Dim EnvBok As String = Environment.GetEnvironmentVariable("XLSTANDIN_WORKBOOK")
        Dim BokDir As String = If(String.IsNullOrEmpty(EnvBok), Directory.GetCurrentDirectory, Path.GetDirectoryName(Path.GetFullPath(EnvBok)))
        For Each WrkBok As Workbook In Books
            If WrkBok.RdoOnl OrElse (WrkBok.Saved AndAlso Not WrkBok.SelMov) Then Continue For
            Try
                WrkBok.SaveAs(If(WrkBok.Path = "", Path.Combine(BokDir, WrkBok.Name & ".xlsx"), WrkBok.FullName))
            Catch ex As Exception
                Console.Error.WriteLine("Excel: " & WrkBok.Name & " not saved: " & ex.Message)
            End Try
        Next
    End Sub

End Class

''' <summary>
''' Excel's Application object: a view of the running session. Once that session has ended, every
''' member throws as a released COM object does.
''' </summary>
<ComVisible(True), ProgId("Excel.Application")>
Public Class Application

    Private ReadOnly SesObj As Session = Session.Join()

    Private ReadOnly Property Ses As Session
        Get
            If Not SesObj.Running Then Throw New COMException("The RPC server is unavailable.", &H800706BA)
            Return SesObj
        End Get
    End Property

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            Return Ses.Visible
        End Get
        Set(value As Boolean)
            Ses.Visible = value
        End Set
    End Property

    ' Settings that the code sets around its writes and restores; nothing here depends on them.
    Public Property DisplayAlerts As Boolean = True
    Public Property ScreenUpdating As Boolean = True
    Public Property Interactive As Boolean = True
    Public Property UserControl As Boolean
    Public Property Calculation As Integer = -4105

    Public ReadOnly Property Version As String
        Get
            Return "16.0"
        End Get
    End Property

    Public ReadOnly Property Caption As String
        Get
            Return "Excel"
        End Get
    End Property

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return New Workbooks(Ses)
        End Get
    End Property

    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            Return Ses.ActBook
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return ActiveWorkbook?.ActiveSheet
        End Get
    End Property

    ''' <summary>
    ''' The active sheet's selected range, or its selected picture.
    ''' </summary>
    Public ReadOnly Property Selection As Object
        Get
            If ActiveSheet?.SelPic IsNot Nothing Then Return ActiveSheet.SelPic
            Return ActiveSheet?.SelRng
        End Get
    End Property

    Public ReadOnly Property ActiveCell As Range
        Get
            Return ActiveSheet?.ActCel
        End Get
    End Property

    Public ReadOnly Property Cells(Optional RowIdx As Object = Nothing, Optional ColIdx As Object = Nothing) As Range
        Get
            Return ActiveSheet.Cells(RowIdx, ColIdx)
        End Get
    End Property

    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            Return ActiveSheet.Range(Cell1, Cell2)
        End Get
    End Property

    Public ReadOnly Property Names As Names
        Get
            Return ActiveWorkbook.Names
        End Get
    End Property

    Public ReadOnly Property Sheets As Sheets
        Get
            Return ActiveWorkbook.Sheets
        End Get
    End Property

    ''' <summary>
    ''' Runs a macro named "book!macro" (a path before the book is ignored, case is not). The only
    ''' macro here is the add-in's Process(file, prefix, scale, flag), and only once belsaro.xla has
    ''' been opened; it writes the selection into the record file (AddInMacro).
    ''' </summary>
    Public Function Run(Macro As String, ParamArray Args() As Object) As Object
        Dim BokNam As String = ""
        Dim MacNam As String = Macro
        Dim SepIdx As Integer = Macro.LastIndexOf("!"c)
        If SepIdx >= 0 Then
            BokNam = FilePart(Macro.Substring(0, SepIdx).Trim("'"c))
            MacNam = Macro.Substring(SepIdx + 1)
        End If
        If String.Equals(BokNam, "belsaro.xla", StringComparison.OrdinalIgnoreCase) AndAlso
           String.Equals(MacNam, "Process", StringComparison.OrdinalIgnoreCase) AndAlso
           Ses.AddIns.Exists(Function(AddNam) String.Equals(FilePart(AddNam), BokNam, StringComparison.OrdinalIgnoreCase)) Then
            AddInMacro.Process(Selection, CStr(Args(0)), CStr(Args(1)), CSng(Args(2)))
            Return Nothing
        End If
        Throw New COMException("Cannot run the macro '" & Macro & "'. The macro may not be available in this workbook or all macros may be disabled.", &H800A03EC)
    End Function

    ''' <summary>
    ''' The file name at the end of a path written with either separator.
    ''' </summary>
    Friend Shared Function FilePart(FilNam As String) As String
        Return FilNam.Substring(Math.Max(FilNam.LastIndexOf("\"c), FilNam.LastIndexOf("/"c)) + 1)
    End Function

    Public Sub Quit()
        Ses.Finish()
    End Sub

End Class
