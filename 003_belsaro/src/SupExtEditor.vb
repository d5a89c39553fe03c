Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports System.Runtime.CompilerServices

''' <summary>
''' The editor members, called as SupExtEditor.X or unqualified: the active space, the command line
''' and status bar, the view, the dialogs around picks, help, and what the host tells of itself.
''' </summary>
Partial Public Module AppConsSupp

    Private HlpFil As String = ""
    Private UsrInt As EditorUserInteraction
    Private PrgTot As Integer
    Private PrgCnt As Integer
    Private PrgPct As Integer

    ''' <summary>
    ''' The current space (model space, or the paper space layout in use) of the active drawing,
    ''' opened for write through the top transaction.
    ''' </summary>
    Public ReadOnly Property ActSpc As BlockTableRecord
        Get
            Return DirectCast(ActDbs.CurrentSpaceId.GetObject(OpenMode.ForWrite), BlockTableRecord)
        End Get
    End Property

    ''' <summary>
    ''' The main window's title, which AppActivate takes to bring the drawing back in front. It is
    ''' read late-bound from the COM application object, as its menu groups are.
    ''' </summary>
    Public Function Caption(CurEdt As Editor) As String
        Return CStr(Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.Caption)
    End Function

    <Extension()>
    Public Function DarkTheme(CurEdt As Editor) As Boolean
        ' COLORTHEME is 0 for the dark theme and 1 for the light one.
        Return CInt(GetSystemVariable("COLORTHEME")) = 0
    End Function

    ''' <summary>
    ''' Another name for FullName: the drawing's folder and file name.
    ''' </summary>
    Public Function DwgFull(CurEdt As Editor) As String
        Return FullName(CurEdt)
    End Function

    ''' <summary>
    ''' The folder of the running host program, with a trailing separator, so that a program name
    ''' such as "AcCoreConsole.exe" can be appended. The host's core assembly stands there, beside
    ''' acad.exe and AcCoreConsole.exe.
    ''' </summary>
    Public Function EnginePath(CurEdt As Editor) As String
        Return IO.Path.GetDirectoryName(GetType(Autodesk.AutoCAD.ApplicationServices.Core.Application).Assembly.Location) & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Gets the dialog out of the way so the user can pick in the drawing; FormShow brings it back.
    ''' A modal dialog ends when it is hidden, so the editor hides it instead and gives the drawing
    ''' back to the user; a modeless one is simply hidden. PrcFlg is False at every caller and is
    ''' not read.
    ''' </summary>
    Public Sub FormHide(CurEdt As Editor, PrcFrm As Form, PrcFlg As Boolean)
        If PrcFrm.Modal Then
            UsrInt = CurEdt.StartUserInteraction(PrcFrm)
        Else
            PrcFrm.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Shows the dialog that FormHide put away. PrcFlg is False at every caller and is not read.
    ''' </summary>
    Public Sub FormShow(CurEdt As Editor, PrcFrm As Form, PrcFlg As Boolean)
        If UsrInt IsNot Nothing Then
            ' Ending the interaction shows the modal dialog again.
            UsrInt.Dispose()
            UsrInt = Nothing
        Else
            PrcFrm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Starts a progress count on the command line: the caption, then the percentage done in steps
    ''' of ten as ProgressBump counts up to PrgMax; ProgressStop ends the line.
    ''' </summary>
    Public Sub ProgressInit(CurEdt As Editor, PrgCap As String, PrgMax As Integer)
        PrgTot = PrgMax
        PrgCnt = 0
        PrgPct = 0
        CurEdt.WriteMessage(vbCr & PrgCap.TrimEnd)
    End Sub

    Public Sub ProgressBump(CurEdt As Editor)
        PrgCnt += 1
        ' Example: the 7th of 20 gives 35%, shown as 30%.
        Dim NewPct As Integer = (If(PrgTot > 0, Math.Min(100, (PrgCnt * 100) \ PrgTot), 100) \ 10) * 10
        If NewPct > PrgPct Then
            CurEdt.WriteMessage(" " & NewPct.ToString & "%")
            PrgPct = NewPct
        End If
    End Sub

    Public Sub ProgressStop(CurEdt As Editor)
        CurEdt.WriteMessage(vbLf)
    End Sub

    ''' <summary>
    ''' Redraws the display after entities have changed. Every caller passes Nothing and 1, which
    ''' redraws the whole display; RedObj and RedMod are not read.
    ''' </summary>
    Public Sub Redraw(CurEdt As Editor, RedObj As Object, RedMod As Integer)
        CurEdt.UpdateScreen()
    End Sub

    ''' <summary>
    ''' The name of the format that drawings are saved in by DwgVersion.Current, the newest the host
    ''' reads, e.g. "AutoCAD 2018" for AC1032.
    ''' </summary>
    Public Function SaveFormat(CurEdt As Editor) As String
        Return DwgFormatName(DwgVersMax())
    End Function

    ''' <summary>
    ''' Sets the help file that ShowHelp opens: HlpNam with ".htm" beside the plug-in, e.g.
    ''' "BELSARO" gives BELSARO.htm in the folder of belsaro.dll.
    ''' </summary>
    Public Sub SetHelpFile(CurEdt As Editor, HlpNam As String)
        HlpFil = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AppConsSupp).Assembly.Location), HlpNam & ".htm")
    End Sub

    ''' <summary>
    ''' Shows a message on the status bar through MODEMACRO; an empty text clears it.
    ''' </summary>
    Public Sub SetStatus(CurEdt As Editor, StaTxt As String)
        SetSystemVariable("MODEMACRO", StaTxt)
    End Sub

    ''' <summary>
    ''' Opens the help file at the topic's anchor (file:///…/BELSARO.htm#Topic), with the program
    ''' that opens such files. Without SetHelpFile, the help file is the product's own, AppKey.htm.
    ''' </summary>
    <Extension()>
    Public Sub ShowHelp(CurEdt As Editor, Topic As String)
        If IsInvalid(HlpFil) Then SetHelpFile(CurEdt, AppKey)
        If FileExists(HlpFil) Then
            FileLaunch(New Uri(HlpFil).AbsoluteUri & "#" & Topic)
        Else
            EchoString(CurEdt, "DS> Help File Not Found (" & HlpFil & ")", True)
        End If
    End Sub

    Public Function Titled(CurEdt As Editor) As Boolean
        ' DWGTITLED is 1 once the drawing has a file name.
        Return CInt(GetSystemVariable("DWGTITLED")) = 1
    End Function

    ''' <summary>
    ''' Zooms the plan view onto the box from MinPnt to MaxPnt, widened by Margin of its size on each
    ''' side (0.05 = 5%). The view keeps its proportions, so the box fills it in width or in height.
    ''' A box without size only centres the view.
    ''' </summary>
    Public Sub ZoomWindow(CurEdt As Editor, MinPnt As Point3d, MaxPnt As Point3d, Margin As Double)
        Using ViwRec As ViewTableRecord = CurEdt.GetCurrentView()
            Dim ViwRat As Double = ViwRec.Width / ViwRec.Height,
                BoxWid As Double = (MaxPnt.X - MinPnt.X) * (1 + 2 * Margin),
                BoxHgt As Double = (MaxPnt.Y - MinPnt.Y) * (1 + 2 * Margin)

            If BoxHgt <= 0 OrElse BoxWid / BoxHgt > ViwRat Then
                BoxHgt = BoxWid / ViwRat
            Else
                BoxWid = BoxHgt * ViwRat
            End If
            If BoxWid > 0 Then
                ViwRec.Width = BoxWid
                ViwRec.Height = BoxHgt
            End If
            ViwRec.CenterPoint = New Point2d((MinPnt.X + MaxPnt.X) / 2, (MinPnt.Y + MaxPnt.Y) / 2)
            CurEdt.SetCurrentView(ViwRec)
        End Using
    End Sub

End Module
