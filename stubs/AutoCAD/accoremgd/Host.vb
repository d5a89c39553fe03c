' Stand-in for the AutoCAD program around the API: the engine of acad.exe and AcCoreConsole.exe, which
' the tests drive too. It opens drawings, NETLOADs plug-ins, runs command lines and scripts, answers
' the Editor's prompts from typed lines and keeps the text of the command line.
'
' Input is one queue of typed lines. At the command prompt a line is a command: its name, with any
' "_", "." prefixes, and after a space the answer to its first prompt (so `_.OPEN "C:\a b\x.dwg"`).
' An empty line there does nothing. While a command waits at a prompt, the next line answers it (see
' the Editor for the syntax); when none is left, the waiter of the window may let one be typed, else
' the prompt is cancelled. Built-in commands: OPEN, NETLOAD, QSAVE, SAVEAS, QUIT (and EXIT); the
' others are the plug-ins' CommandMethods. System variables that no drawing holds are kept in a table.
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime

Namespace AcadStandIn

    ''' <summary>
    ''' The host, one per process: its state is shared.
    ''' </summary>
    Public NotInheritable Class Host

        ''' <summary>Each piece of text written to the command line, with vbLf ending its lines.</summary>
        Public Shared Event Written(Text As String)
        ''' <summary>The caption has changed: another drawing is active, or it was saved as another.</summary>
        Public Shared Event CaptionChanged()

        ''' <summary>
        ''' System variables that don't come from the active drawing, by name; the tests may change
        ''' them. DWGPREFIX, DWGNAME, DWGTITLED and PSTYLEMODE are read from the active drawing.
        ''' </summary>
        Public Shared ReadOnly Variables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Called while a prompt waits and no line is queued: it may let a line be typed (the window
        ''' pumps its messages) and returns False when none will come, which cancels the prompt.
        ''' </summary>
        Public Shared Property Waiter As Func(Of Boolean)

        ''' <summary>The main window that dialogs are shown over; Nothing without a window.</summary>
        Public Shared Property Owner As System.Windows.Forms.IWin32Window

        Public Shared ReadOnly Property Release As New Version(24, 1)

        ''' <summary>The folder of the host's assemblies, with Excel.dll and AcCoreConsole.exe beside them.</summary>
        Public Shared ReadOnly Property Folder As String = Path.GetDirectoryName(GetType(Host).Assembly.Location)

        ''' <summary>A command is running.</summary>
        Public Shared ReadOnly Property Busy As Boolean
        ''' <summary>The plug-in command that runs, or ran last: its dialogs' events belong to it.</summary>
        Public Shared ReadOnly Property LastCommand As String = ""
        ''' <summary>QUIT was given: the window closes, the console ends its script.</summary>
        Public Shared ReadOnly Property Quitting As Boolean

        Private Shared ReadOnly LogTxt As New StringBuilder
        Private Shared ReadOnly InpQue As New List(Of String)
        Private Shared ReadOnly CmdTbl As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly AsmLst As New List(Of Assembly)
        Private Shared ReadOnly AppLst As New List(Of IExtensionApplication)
        Private Shared DwgCnt As Integer
        ' The last text was an echoed input, whose line ends with the next text.
        Private Shared EolPnd As Boolean

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Excel.dll beside the host stands for Excel installed on the machine: it is loaded so that
        ''' CreateObject("Excel.Application") finds its class.
        ''' </summary>
        Shared Sub New()
            Variables("ACADPREFIX") = Folder & Path.DirectorySeparatorChar & ";"
            Variables("MYDOCUMENTSPREFIX") = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            ' 1 = light, like the stand-in's window.
            Variables("COLORTHEME") = 1S
            ' The status bar's text.
            Variables("MODEMACRO") = ""
            Dim ExlFil = Path.Combine(Folder, "Excel.dll")
            Try
                If File.Exists(ExlFil) Then Assembly.LoadFrom(ExlFil)
            Catch ex As System.Exception
                Write(vbCr & ExlFil & ": " & ex.Message)
            End Try
        End Sub

        ''' <summary>Everything written to the command line so far.</summary>
        Public Shared ReadOnly Property Log As String
            Get
                Return LogTxt.ToString
            End Get
        End Property

        ''' <summary>The main window's title: the program and the active drawing's name.</summary>
        Public Shared ReadOnly Property Caption As String
            Get
                Dim ActDoc = Application.DocumentManager.MdiActiveDocument
                Return "Autodesk AutoCAD" & If(ActDoc Is Nothing, "", " - [" & Path.GetFileName(ActDoc.FulNam) & "]")
            End Get
        End Property

        ''' <summary>
        ''' Writes to the command line. vbCrLf and vbLf end a line; a lone vbCr ends the line only when
        ''' something stands on it, so that messages starting with vbCr begin on a fresh line. The line
        ''' of an echoed input ends with the next text, by its own vbLf or vbCr if it starts with one.
        ''' </summary>
        Public Shared Sub Write(Text As String)
            If String.IsNullOrEmpty(Text) Then Return
            Dim SrcTxt = Text.Replace(vbCrLf, vbLf)
            If EolPnd AndAlso SrcTxt(0) <> vbLf AndAlso SrcTxt(0) <> vbCr Then SrcTxt = vbLf & SrcTxt
            EolPnd = False
            Dim OutTxt As New StringBuilder
            For Each ChrVal In SrcTxt
                If ChrVal = vbCr Then
                    Dim LstChr = If(OutTxt.Length > 0, OutTxt(OutTxt.Length - 1), If(LogTxt.Length > 0, LogTxt(LogTxt.Length - 1), CChar(vbLf)))
                    If LstChr <> vbLf Then OutTxt.Append(vbLf)
                Else
                    OutTxt.Append(ChrVal)
                End If
            Next
            LogTxt.Append(OutTxt)
            RaiseEvent Written(OutTxt.ToString)
        End Sub

        ''' <summary>Queues typed lines.</summary>
        Public Shared Sub Enter(ParamArray Lines As String())
            InpQue.AddRange(Lines)
        End Sub

        ''' <summary>Forgets the text of the command line and the queued lines, and a QUIT.</summary>
        Public Shared Sub Clear()
            LogTxt.Clear()
            InpQue.Clear()
            _Quitting = False
            EolPnd = False
        End Sub

        ''' <summary>Runs the queued lines as commands until none is left or QUIT; nothing while a command runs.</summary>
        Public Shared Sub Run()
            If Busy Then Return
            Do While InpQue.Count > 0 AndAlso Not Quitting
                Command(Take)
            Loop
        End Sub

        ''' <summary>
        ''' Runs a script: its lines, ended by vbCrLf, vbCr or vbLf, are queued and run.
        ''' </summary>
        Public Shared Sub RunScript(FileName As String)
            Dim ScrLns = Regex.Split(File.ReadAllText(FileName), "\r\n|\r|\n").ToList
            If ScrLns.Count > 0 AndAlso ScrLns(ScrLns.Count - 1) = "" Then ScrLns.RemoveAt(ScrLns.Count - 1)
            Enter(ScrLns.ToArray)
            Run()
        End Sub

        ''' <summary>
        ''' Opens a drawing and makes it the active one.
        ''' </summary>
        Public Shared Function Open(FileName As String) As Document
            Dim DwgNam = Path.GetFullPath(FileName)
            Dim DwgDbs As New Database(False, True)
            DwgDbs.ReadDwgFile(DwgNam, FileShare.ReadWrite, False, "")
            Return Activate(New Document(DwgDbs, DwgNam, True))
        End Function

        ''' <summary>
        ''' Starts a new unsaved drawing, DrawingN.dwg in the documents folder, and makes it the
        ''' active one.
        ''' </summary>
        Public Shared Function NewDrawing() As Document
            DwgCnt += 1
            Dim DwgNam = Path.GetFullPath(Path.Combine(CStr(Variables("MYDOCUMENTSPREFIX")), "Drawing" & DwgCnt & ".dwg"))
            Return Activate(New Document(New Database(True, True), DwgNam, False))
        End Function

        Private Shared Function Activate(NewDoc As Document) As Document
            Application.DocumentManager.Add(NewDoc)
            RaiseEvent CaptionChanged()
            Application.DocumentManager.RaiseCreated()
            Return NewDoc
        End Function

        ''' <summary>
        ''' Loads a plug-in, once: calls Initialize of each of its public IExtensionApplication
        ''' classes, then registers the CommandMethods of its public classes. An exception from an
        ''' Initialize is written to the command line, and the others and the registration still run.
        ''' </summary>
        Public Shared Function NetLoad(FileName As String) As Assembly
            Dim PlgAsm As Assembly
            Dim PlgTys As Type()
            Try
                PlgAsm = Assembly.LoadFrom(Path.GetFullPath(FileName))
                If AsmLst.Contains(PlgAsm) Then Return PlgAsm
                PlgTys = PlgAsm.GetExportedTypes
            Catch ex As System.Exception
                Write(vbCr & "Cannot load assembly. Error details: " & ex.GetType.FullName & ": " & ex.Message)
                Return Nothing
            End Try
            AsmLst.Add(PlgAsm)
            For Each PlgTyp In PlgTys
                If PlgTyp.IsClass AndAlso Not PlgTyp.IsAbstract AndAlso GetType(IExtensionApplication).IsAssignableFrom(PlgTyp) Then
                    Try
                        Dim PlgApp = CType(Activator.CreateInstance(PlgTyp), IExtensionApplication)
                        AppLst.Add(PlgApp)
                        PlgApp.Initialize()
                    Catch ex As System.Exception
                        Dim InrExc = If(TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
                        Write(vbCr & "Cannot load assembly. Error details: " & InrExc.GetType.FullName & ": " & InrExc.Message)
                    End Try
                End If
            Next
            For Each PlgTyp In PlgTys
                For Each CmdMth In PlgTyp.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance)
                    For Each CmdAtt As CommandMethodAttribute In CmdMth.GetCustomAttributes(GetType(CommandMethodAttribute), False)
                        CmdTbl(CmdAtt.GlobalName) = CmdMth
                    Next
                Next
            Next
            Return PlgAsm
        End Function

        ''' <summary>
        ''' Runs one command line (see the top of the file).
        ''' </summary>
        Public Shared Sub Command(CommandLine As String)
            Dim CmdTxt = CommandLine.Trim
            If CmdTxt = "" Then Return
            Echo(vbCr & "Command: " & CmdTxt)
            Dim SpcPos = CmdTxt.IndexOf(" "c)
            If SpcPos > 0 Then
                InpQue.Insert(0, CmdTxt.Substring(SpcPos + 1).Trim)
                CmdTxt = CmdTxt.Substring(0, SpcPos)
            End If
            Dim CmdNam = CmdTxt.TrimStart("_"c, "."c).ToUpperInvariant
            Dim WasBsy = Busy
            _Busy = True
            Try
                Select Case CmdNam
                    Case "OPEN"
                        Dim FilNam = Answer(vbCr & "Enter name of drawing to open: ")
                        If String.IsNullOrEmpty(FilNam) Then Return
                        FilNam = FilNam.Trim.Trim(""""c)
                        If File.Exists(FilNam) Then
                            Open(FilNam)
                        Else
                            Write(vbCr & "Cannot find the specified drawing file """ & FilNam & """.")
                        End If
                    Case "NETLOAD"
                        Dim FilNam = Answer(vbCr & "Assembly file name: ")
                        If Not String.IsNullOrEmpty(FilNam) Then NetLoad(FilNam.Trim.Trim(""""c))
                    Case "QSAVE"
                        Save(False)
                    Case "SAVEAS"
                        Save(True)
                    Case "QUIT", "EXIT"
                        _Quitting = True
                        For Each PlgApp In AppLst
                            PlgApp.Terminate()
                        Next
                    Case Else
                        Dim CmdMth As MethodInfo = Nothing
                        If Not CmdTbl.TryGetValue(CmdNam, CmdMth) Then
                            Write(vbCr & "Unknown command """ & CmdNam & """.  Press F1 for help.")
                            Return
                        End If
                        _LastCommand = CmdNam
                        Dim CmdObj As Object = Nothing
                        Dim ActDoc = Application.DocumentManager.MdiActiveDocument
                        If Not CmdMth.IsStatic AndAlso Not ActDoc.CmdObj.TryGetValue(CmdMth.DeclaringType, CmdObj) Then
                            CmdObj = Activator.CreateInstance(CmdMth.DeclaringType)
                            ActDoc.CmdObj(CmdMth.DeclaringType) = CmdObj
                        End If
                        CmdMth.Invoke(CmdObj, Nothing)
                End Select
            Catch ex As System.Exception
                Report(CmdNam, ex)
            Finally
                _Busy = WasBsy
            End Try
        End Sub

        ''' <summary>Writes an exception that left a command, or an event of that command's dialog.</summary>
        Public Shared Sub Report(CmdNam As String, ex As System.Exception)
            Dim InrExc = If(TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
            Write(vbCr & "Unhandled exception in " & CmdNam & ": " & InrExc.GetType.FullName & ": " & InrExc.Message)
        End Sub

        ''' <summary>
        ''' Saves the active drawing to its file, or for SAVEAS or an unsaved drawing to the file that
        ''' is typed (Enter keeps its name), which then becomes its name.
        ''' </summary>
        Private Shared Sub Save(AskNam As Boolean)
            Dim ActDoc = Application.DocumentManager.MdiActiveDocument
            Dim DwgNam = ActDoc.FulNam
            If AskNam OrElse Not ActDoc.Titled Then
                Dim AnsTxt = Answer(vbCr & "Save drawing as <" & DwgNam & ">: ")
                If AnsTxt Is Nothing Then Return
                If AnsTxt.Trim <> "" Then DwgNam = Path.GetFullPath(AnsTxt.Trim.Trim(""""c))
                If Path.GetExtension(DwgNam) = "" Then DwgNam &= ".dwg"
            End If
            ActDoc.Database.SaveAs(DwgNam, DwgVersion.Current)
            If DwgNam <> ActDoc.FulNam OrElse Not ActDoc.Titled Then
                ActDoc.FulNam = DwgNam
                ActDoc.Titled = True
                RaiseEvent CaptionChanged()
            End If
        End Sub

        ''' <summary>
        ''' Writes a prompt and takes the line that answers it, echoed after it; Nothing for *Cancel*
        ''' or when no line is queued and the waiter gives none. While it waits it counts as a
        ''' command running (also for a prompt of a modeless dialog after its command returned), so
        ''' that a typed line answers it.
        ''' </summary>
        Friend Shared Function Answer(Prompt As String) As String
            Write(Prompt)
            Dim WasBsy = Busy
            _Busy = True
            Try
                Using If(InpQue.Count > 0, Nothing, New Autodesk.AutoCAD.EditorInput.PromptInteraction)
                    Do While InpQue.Count = 0 AndAlso Not Quitting AndAlso Waiter IsNot Nothing
                        If Not Waiter.Invoke Then Exit Do
                    Loop
                End Using
            Finally
                _Busy = WasBsy
            End Try
            If InpQue.Count = 0 Then
                Echo("*Cancel*")
                Return Nothing
            End If
            Dim AnsTxt = Take()
            Echo(AnsTxt)
            Return If(String.Equals(AnsTxt.Trim, "*Cancel*", StringComparison.OrdinalIgnoreCase), Nothing, AnsTxt)
        End Function

        Private Shared Sub Echo(InpTxt As String)
            Write(InpTxt)
            EolPnd = True
        End Sub

        Private Shared Function Take() As String
            Dim LinTxt = If(InpQue(0), "")
            InpQue.RemoveAt(0)
            Return LinTxt
        End Function

        ''' <summary>
        ''' A system variable: those of the active drawing, then the table; an unknown name throws.
        ''' </summary>
        Friend Shared Function GetVariable(VarNam As String) As Object
            Dim ActDoc = Application.DocumentManager.MdiActiveDocument
            If ActDoc IsNot Nothing Then
                Select Case VarNam.ToUpperInvariant
                    Case "DWGPREFIX"
                        Dim DwgDir = Path.GetDirectoryName(ActDoc.FulNam)
                        Return If(DwgDir.EndsWith(Path.DirectorySeparatorChar), DwgDir, DwgDir & Path.DirectorySeparatorChar)
                    Case "DWGNAME"
                        Return Path.GetFileName(ActDoc.FulNam)
                    Case "DWGTITLED"
                        Return CShort(If(ActDoc.Titled, 1, 0))
                    Case "PSTYLEMODE"
                        Return CShort(If(ActDoc.Database.PlotStyleMode, 1, 0))
                End Select
            End If
            Dim VarVal As Object = Nothing
            If Variables.TryGetValue(VarNam, VarVal) Then Return VarVal
            Throw New Autodesk.AutoCAD.Runtime.Exception(ErrorStatus.InvalidInput)
        End Function

        Friend Shared Sub SetVariable(VarNam As String, VarVal As Object)
            If Not Variables.ContainsKey(VarNam) Then Throw New Autodesk.AutoCAD.Runtime.Exception(ErrorStatus.InvalidInput)
            Variables(VarNam) = VarVal
        End Sub

    End Class

End Namespace
