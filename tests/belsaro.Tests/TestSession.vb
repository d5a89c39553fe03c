Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports AcadStandIn
Imports ClosedXML.Excel

''' <summary>
''' The session the tests share, as a person has it at acad.exe: the stand-in's host with belsaro.dll
''' NETLOADed once (the licence server refuses, so Initialize stops after its message), drawings and
''' workbooks written by the tests, and Excel started on the workbook and selection a test names.
''' </summary>
Public Module TestSession

    Private Started As Boolean
    ''' <summary>The message boxes that NETLOAD showed.</summary>
    Public LoadBoxes As New List(Of String)

    Public ReadOnly Property WorkDir As String = Path.Combine(Path.GetTempPath, "belsaro-tests-" & Process.GetCurrentProcess.Id)

    ''' <summary>
    ''' Loads belsaro.dll into the host once, with a new drawing open.
    ''' </summary>
    Public Sub Start()
        If Started Then Return
        Started = True
        Directory.CreateDirectory(WorkDir)
        Host.NewDrawing()
        Using DlgDrv As New Dialogs
            Host.NetLoad(Path.Combine(Host.Folder, "belsaro.dll"))
            LoadBoxes.AddRange(DlgDrv.Boxes)
        End Using
    End Sub

    ''' <summary>
    ''' Writes a drawing in the stand-in's text format (its lines after the version tag) and opens it.
    ''' </summary>
    Public Function OpenDrawing(FilNam As String, ParamArray DwgLns As String()) As String
        Start()
        Dim DwgPth = Path.Combine(WorkDir, FilNam)
        File.WriteAllLines(DwgPth, {"AC1032"}.Concat(DwgLns))
        Host.Open(DwgPth)
        Host.Clear()
        Return DwgPth
    End Function

    ''' <summary>
    ''' Writes a workbook: each cell given as address and value, on the sheet "Sheet1".
    ''' </summary>
    Public Function MakeBook(FilNam As String, ParamArray Cells As Object()) As String
        Dim BokPth = Path.Combine(WorkDir, FilNam)
        Using Bok As New XLWorkbook
            Dim Sht = Bok.AddWorksheet("Sheet1")
            For Ndx = 0 To Cells.Length - 1 Step 2
                Sht.Cell(CStr(Cells(Ndx))).Value = XLCellValue.FromObject(Cells(Ndx + 1))
            Next
            Bok.SaveAs(BokPth)
        End Using
        Return BokPth
    End Function

    ''' <summary>The value of a cell of a saved workbook.</summary>
    Public Function BookCell(BokPth As String, Address As String, Optional Sheet As String = "Sheet1") As String
        Using Bok As New XLWorkbook(BokPth)
            Return Bok.Worksheet(Sheet).Cell(Address).GetFormattedString
        End Using
    End Function

    ''' <summary>
    ''' Saves the workbook that the running Excel holds (the tools leave it open to the user) and
    ''' returns its file.
    ''' </summary>
    Public Function SaveExcel() As String
        Dim XlsApp As Object = CreateObject("Excel.Application")
        XlsApp.ActiveWorkbook.Save()
        Return XlsApp.ActiveWorkbook.FullName
    End Function

    ''' <summary>The cells of a row from a column on, as displayed.</summary>
    Public Function RowText(Sht As IXLWorksheet, RowIdx As Integer, ColFst As Integer, ColCnt As Integer) As String()
        Return Enumerable.Range(ColFst, ColCnt).Select(Function(ColIdx) Sht.Cell(RowIdx, ColIdx).GetFormattedString).ToArray
    End Function

    ''' <summary>
    ''' Ends any running Excel, then, as acad.exe does when XLSTANDIN_WORKBOOK is set, starts Excel on
    ''' the workbook and selection given, as the user left it. Without a workbook no Excel runs.
    ''' </summary>
    Public Sub ExcelOn(Optional BokPth As String = Nothing, Optional Selection As String = Nothing)
        For Each ExlPrc In Process.GetProcessesByName("EXCEL")
            Try
                ExlPrc.Kill()
                ExlPrc.WaitForExit(5000)
            Catch
            End Try
        Next
        ' Gone from the process list too, so that the next Excel starts a session of its own.
        Dim EndTim = Now.AddSeconds(5)
        Do While Process.GetProcessesByName("EXCEL").Length > 0 AndAlso Now < EndTim
            Threading.Thread.Sleep(50)
        Loop
        Environment.SetEnvironmentVariable("XLSTANDIN_WORKBOOK", BokPth)
        Environment.SetEnvironmentVariable("XLSTANDIN_SELECTION", Selection)
        If BokPth IsNot Nothing Then CreateObject("Excel.Application")
    End Sub

    ''' <summary>
    ''' An AppStartup whose Initialize the licence has refused (its box answered): what runs behind
    ''' the licence is then called on it.
    ''' </summary>
    Public Function RefusedStartup() As belsaro.AppStartup
        Dim StaApp As New belsaro.AppStartup
        Using New Dialogs
            Xunit.Assert.ThrowsAny(Of Exception)(Sub() StaApp.Initialize())
        End Using
        Return StaApp
    End Function

    ''' <summary>Runs a command line with the answers to its prompts; returns what it wrote.</summary>
    Public Function RunCommand(CmdLin As String, ParamArray Answers As String()) As String
        Start()
        Host.Clear()
        Host.Enter(Answers)
        Host.Command(CmdLin)
        Return Host.Log
    End Function

    ''' <summary>A control of a dialog, by its name.</summary>
    Public Function Ctl(Of T As Control)(Frm As Control, CtlNam As String) As T
        Return CType(Frm.Controls.Find(CtlNam, True)(0), T)
    End Function

    ''' <summary>Clicks a button of a dialog, by its name.</summary>
    Public Sub Press(Frm As Control, BtnNam As String)
        Ctl(Of Button)(Frm, BtnNam).PerformClick()
    End Sub

    ''' <summary>The active drawing's database.</summary>
    Public Function ActiveDb() As Autodesk.AutoCAD.DatabaseServices.Database
        Return Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
    End Function

End Module

''' <summary>
''' Acts on the dialogs a command shows, as a person would: each step waits for a form of its type and
''' then runs on it; message boxes are read and answered (the next of Answers, else the first button).
''' A timer in the dialogs' own message loop does it, since a modal dialog blocks the test's thread.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Private ReadOnly Tmr As New Timer With {.Interval = 100}
    Private ReadOnly Stps As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))
    Public ReadOnly Boxes As New List(Of String)
    Public ReadOnly Answers As New Queue(Of String)

    Public Sub New(ParamArray BoxAns As String())
        For Each AnsTxt In BoxAns
            Answers.Enqueue(AnsTxt)
        Next
        AddHandler Tmr.Tick, AddressOf Tick
        Tmr.Start()
    End Sub

    ''' <summary>When a form of type T shows, runs the step on it once.</summary>
    Public Function OnForm(Of T As Form)(Stp As Action(Of T)) As Dialogs
        Stps.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(Frm) Stp(CType(Frm, T))))
        Return Me
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        Dim Frms = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
        If Frms.Count = 0 Then Return
        Dim TopFrm = Frms.Last
        If TopFrm.GetType.Name = "MessageBoxForm" Then
            Dim TxtFld = TopFrm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Boxes.Add(CStr(TxtFld.GetValue(TopFrm)))
            Dim Btns = TopFrm.Controls.OfType(Of Button).ToList
            Dim AnsTxt = If(Answers.Count > 0, Answers.Dequeue, Btns(0).Text)
            Dim AnsBtn = Btns.FirstOrDefault(Function(b) b.Text.Replace("&", "") = AnsTxt)
            If AnsBtn Is Nothing Then AnsBtn = Btns(0)
            AnsBtn.PerformClick()
        ElseIf Stps.Count > 0 AndAlso Stps.Peek.Key.IsInstanceOfType(TopFrm) AndAlso Not InHandler(TopFrm) Then
            ' Run after the tick (a busy timer does not tick again) and taken off first: a step that
            ' opens another dialog lets the message boxes and the next steps run inside it.
            Dim Stp = Stps.Dequeue().Value
            TopFrm.BeginInvoke(New Action(Sub() RunStep(Stp, TopFrm)))
        End If
    End Sub

    ''' <summary>
    ''' True while a handler of the dialog still runs and lets the messages through with DoEvents, as
    ''' a Shown handler that reads Excel does (Mono raises Shown before the modal loop pumps): a
    ''' person acts once the dialog waits in its loop, so the step waits for a later tick.
    ''' </summary>
    Private Shared Function InHandler(Frm As Form) As Boolean
        For Each StkFrm In New StackTrace().GetFrames()
            Dim StkTyp = StkFrm.GetMethod()?.DeclaringType
            If StkTyp Is Nothing Then Continue For
            If StkTyp Is Frm.GetType OrElse StkTyp.DeclaringType Is Frm.GetType Then Return True
            If StkTyp Is GetType(Application) AndAlso StkFrm.GetMethod().Name = "RunLoop" Then Return False
        Next
        Return False
    End Function

    ''' <summary>
    ''' A step that fails closes its dialog, so that the command ends; the failure is thrown when the
    ''' test is done with the dialogs.
    ''' </summary>
    Private Sub RunStep(Stp As Action(Of Form), Frm As Form)
        Try
            Stp(Frm)
        Catch ex As Exception
            If StpErr Is Nothing Then StpErr = ex
            Frm.Close()
        End Try
    End Sub

    Private StpErr As Exception

    ''' <summary>The steps not reached.</summary>
    Public ReadOnly Property Pending As Integer
        Get
            Return Stps.Count
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Tmr.Stop()
        Tmr.Dispose()
        If StpErr IsNot Nothing Then Throw New InvalidOperationException("A dialog step failed", StpErr)
    End Sub

End Class
