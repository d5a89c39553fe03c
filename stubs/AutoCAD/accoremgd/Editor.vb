' Stand-in for AutoCAD's Autodesk.AutoCAD.EditorInput (accoremgd.dll): the Editor of a drawing with
' its command-line messages, prompts and selections, their options and results, its view (kept, not
' drawn), and the user interaction that puts a modal dialog aside for prompts; at acad.exe a waiting
' prompt takes the typed line whatever dialog is open. A prompt writes its message to the command
' line and takes the next typed line from the host (AcadStandIn.Host):
'   point            x,y[,z]                      e.g. 10,20 or 10.5,-3,0
'   entity           the entity's handle in hex   e.g. 2F
'   selection        handles separated by spaces, or ALL (every entity of model space)
'   distance         a number
'   Enter            an empty line (status None; for a selection Error)
'   Esc              *Cancel* (status Cancel), also when no line is left to take
' A line that doesn't fit the prompt is refused with AutoCAD's message and the prompt asked again.
Imports System.Globalization
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports System.Windows.Forms
Imports AcadStandIn

Namespace Autodesk.AutoCAD.EditorInput

    Public Enum PromptStatus
        Cancel
        None
        [Error]
        OK
    End Enum

    ''' <summary>
    ''' The command line of one drawing.
    ''' </summary>
    Public NotInheritable Class Editor

        Private ReadOnly EdtDoc As Document
        ' The current view: AutoCAD's default limits, 12 x 9 from the origin.
        Private VewCen As New Point2d(6, 4.5)
        Private VewWid As Double = 12
        Private VewHgt As Double = 9

        Friend Sub New(Doc As Document)
            EdtDoc = Doc
        End Sub

        Public Function GetCurrentView() As ViewTableRecord
            Return New ViewTableRecord With {.CenterPoint = VewCen, .Width = VewWid, .Height = VewHgt}
        End Function

        Public Sub SetCurrentView(value As ViewTableRecord)
            VewCen = value.CenterPoint
            VewWid = value.Width
            VewHgt = value.Height
        End Sub

        ''' <summary>
        ''' Puts the modal dialog aside and gives the command line back to the user until the
        ''' interaction is disposed.
        ''' </summary>
        Public Function StartUserInteraction(modalForm As Control) As EditorUserInteraction
            Return New EditorUserInteraction(modalForm)
        End Function

        Public Sub WriteMessage(message As String)
            Host.Write(message)
        End Sub

        ''' <summary>There is no view to draw: the stand-in has only the command line.</summary>
        Public Sub Regen()
        End Sub

        ''' <summary>There is no view to draw: the stand-in has only the command line.</summary>
        Public Sub UpdateScreen()
        End Sub

        Public Function GetPoint(options As PromptPointOptions) As PromptPointResult
            Dim PntVal As Point3d
            Dim RetSts = Ask(options.Message, Function(AnsTxt)
                                                  Dim CrdArr = AnsTxt.Split(","c)
                                                  Dim CrdVal(2) As Double
                                                  If CrdArr.Length < 2 OrElse CrdArr.Length > 3 Then Return "Point or option keyword required."
                                                  For Ndx = 0 To CrdArr.Length - 1
                                                      If Not ToDouble(CrdArr(Ndx), CrdVal(Ndx)) Then Return "Point or option keyword required."
                                                  Next
                                                  PntVal = New Point3d(CrdVal(0), CrdVal(1), CrdVal(2))
                                                  Return Nothing
                                              End Function)
            Return New PromptPointResult(RetSts, PntVal)
        End Function

        Public Function GetDistance(options As PromptDistanceOptions) As PromptDoubleResult
            Dim DstVal As Double
            Dim RetSts = Ask(options.Message, Function(AnsTxt)
                                                  If Not ToDouble(AnsTxt, DstVal) Then Return "Requires numeric distance or two points."
                                                  If DstVal = 0 AndAlso Not options.AllowZero Then Return "Value must be nonzero."
                                                  If DstVal < 0 AndAlso Not options.AllowNegative Then Return "Value must be positive."
                                                  Return Nothing
                                              End Function)
            Return New PromptDoubleResult(RetSts, DstVal)
        End Function

        ''' <summary>
        ''' Picks one entity of model space by its handle; one of a class that the options don't
        ''' allow is refused with their reject message.
        ''' </summary>
        Public Function GetEntity(options As PromptEntityOptions) As PromptEntityResult
            Dim EntId As ObjectId
            Dim RetSts = Ask(options.Message, Function(AnsTxt)
                                                  EntId = FindEntity(AnsTxt, True)
                                                  If EntId.IsNull Then Return "*Invalid selection*"
                                                  If Not options.Allows(ClassOf(EntId)) Then Return options.RejectMessage
                                                  Return Nothing
                                              End Function)
            Return New PromptEntityResult(RetSts, EntId)
        End Function

        ''' <summary>
        ''' Picks the innermost entity: its handle may be that of an attribute of a block reference
        ''' or of an entity inside a block definition, as well as of one in model space.
        ''' </summary>
        Public Function GetNestedEntity(options As PromptNestedEntityOptions) As PromptNestedEntityResult
            Dim EntId As ObjectId
            Dim RetSts = Ask(options.Message, Function(AnsTxt)
                                                  EntId = FindEntity(AnsTxt, False)
                                                  Return If(EntId.IsNull, "*Invalid selection*", Nothing)
                                              End Function)
            Return New PromptNestedEntityResult(RetSts, EntId)
        End Function

        ''' <summary>
        ''' Selects entities of model space by their handles or ALL, keeping those that pass the
        ''' filter; Enter, Esc or nothing left after the filter gives no set.
        ''' </summary>
        Public Function GetSelection(filter As SelectionFilter) As PromptSelectionResult
            Dim SelIds As New List(Of ObjectId)
            Dim RetSts = Ask(vbCr & "Select objects: ", Function(AnsTxt)
                                                     Dim CanIds As List(Of ObjectId)
                                                     If AnsTxt.ToUpperInvariant = "ALL" Then
                                                         CanIds = SelectionMatch.ModelSpaceEntities(EdtDoc.Database)
                                                     Else
                                                         CanIds = New List(Of ObjectId)
                                                         For Each HndTxt In AnsTxt.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                                                             Dim EntId = FindEntity(HndTxt, True)
                                                             If EntId.IsNull Then Return "*Invalid selection*"
                                                             If Not CanIds.Contains(EntId) Then CanIds.Add(EntId)
                                                         Next
                                                     End If
                                                     SelIds = Matching(CanIds, filter)
                                                     Host.Write(vbCr & SelIds.Count & " found")
                                                     Return Nothing
                                                 End Function)
            Return SelectionResult(If(RetSts = PromptStatus.None, PromptStatus.Error, RetSts), SelIds)
        End Function

        ''' <summary>
        ''' Selects, without asking, every entity of model space and of the paper space layouts
        ''' that passes the filter.
        ''' </summary>
        Public Function SelectAll(filter As SelectionFilter) As PromptSelectionResult
            Dim CanIds As New List(Of ObjectId)
            Dim DwgDbs = EdtDoc.Database
            Using Trn = DwgDbs.TransactionManager.StartTransaction
                Dim BlkTbl As BlockTable = Trn.GetObject(DwgDbs.BlockTableId, OpenMode.ForRead)
                For Each BtrId As ObjectId In BlkTbl
                    Dim BlkRec As BlockTableRecord = Trn.GetObject(BtrId, OpenMode.ForRead)
                    If BlkRec.IsLayout Then
                        For Each EntId As ObjectId In BlkRec
                            CanIds.Add(EntId)
                        Next
                    End If
                Next
            End Using
            Return SelectionResult(PromptStatus.OK, Matching(CanIds, filter))
        End Function

        ''' <summary>
        ''' Asks until a line is taken: Esc gives Cancel, Enter None, and any other line is given to
        ''' Check, which returns Nothing to take it (OK) or the message that refuses it.
        ''' </summary>
        Private Function Ask(Message As String, Check As Func(Of String, String)) As PromptStatus
            Do
                Dim AnsTxt = Host.Answer(Message)
                If AnsTxt Is Nothing Then Return PromptStatus.Cancel
                If AnsTxt.Trim = "" Then Return PromptStatus.None
                Dim ErrTxt = Check(AnsTxt.Trim)
                If ErrTxt Is Nothing Then Return PromptStatus.OK
                Host.Write(vbCr & ErrTxt)
            Loop
        End Function

        Private Shared Function ToDouble(NumTxt As String, ByRef NumVal As Double) As Boolean
            Return Double.TryParse(NumTxt.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal)
        End Function

        ''' <summary>
        ''' The entity with the handle HndTxt (hex), in model space only when MdlOnly; else Null.
        ''' </summary>
        Private Function FindEntity(HndTxt As String, MdlOnly As Boolean) As ObjectId
            Dim HndVal As Long
            If Not Long.TryParse(HndTxt, NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture, HndVal) Then Return ObjectId.Null
            Dim EntId As ObjectId
            Try
                EntId = EdtDoc.Database.GetObjectId(False, New Handle(HndVal), 0)
            Catch ex As System.Exception
                Return ObjectId.Null
            End Try
            If EntId.IsNull OrElse ClassOf(EntId) Is Nothing Then Return ObjectId.Null
            If MdlOnly AndAlso Not SelectionMatch.ModelSpaceEntities(EdtDoc.Database).Contains(EntId) Then Return ObjectId.Null
            Return EntId
        End Function

        ''' <summary>
        ''' The class of the entity EntId, or Nothing if it is erased or no entity.
        ''' </summary>
        Private Function ClassOf(EntId As ObjectId) As Type
            Using Trn = EdtDoc.Database.TransactionManager.StartTransaction
                Dim EntObj = TryCast(Trn.GetObject(EntId, OpenMode.ForRead, True), Entity)
                Return If(EntObj Is Nothing OrElse EntObj.IsErased, Nothing, EntObj.GetType)
            End Using
        End Function

        ''' <summary>
        ''' The entities of CanIds, in their order, that pass the filter (all when it is Nothing).
        ''' </summary>
        Private Function Matching(CanIds As List(Of ObjectId), Filter As SelectionFilter) As List(Of ObjectId)
            Dim SelIds As New List(Of ObjectId)
            Using Trn = EdtDoc.Database.TransactionManager.StartTransaction
                For Each EntId In CanIds
                    Dim EntObj = TryCast(Trn.GetObject(EntId, OpenMode.ForRead, True), Entity)
                    If EntObj IsNot Nothing AndAlso Not EntObj.IsErased AndAlso
                       (Filter Is Nothing OrElse SelectionMatch.Matches(EntObj, Filter.Values)) Then SelIds.Add(EntId)
                Next
            End Using
            Return SelIds
        End Function

        ''' <summary>
        ''' A set of the ids when there are any and the status is OK, else no set and Error (or Cancel).
        ''' </summary>
        Private Shared Function SelectionResult(RetSts As PromptStatus, SelIds As List(Of ObjectId)) As PromptSelectionResult
            If RetSts = PromptStatus.OK AndAlso SelIds.Count > 0 Then Return New PromptSelectionResult(RetSts, New SelectionSet(SelIds.ToArray))
            Return New PromptSelectionResult(If(RetSts = PromptStatus.Cancel, RetSts, PromptStatus.Error), Nothing)
        End Function

    End Class

    ''' <summary>
    ''' A modal dialog put aside while the user answers prompts: it is moved off the screen, since
    ''' hiding it would end its ShowDialog, and the main window, which the dialog disabled, is enabled
    ''' (through Mono's toolkit layer, or Windows' user32 where that is missing). Dispose undoes both.
    ''' </summary>
    Public NotInheritable Class EditorUserInteraction
        Implements IDisposable

        Private ReadOnly ModFrm As Control
        Private ReadOnly OrgLoc As Drawing.Point
        Private IntEnd As Boolean

        Friend Sub New(Frm As Control)
            ModFrm = Frm
            OrgLoc = Frm.Location
            Frm.Location = New Drawing.Point(-32000, -32000)
            EnableOwner(True)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If IntEnd Then Return
            IntEnd = True
            EnableOwner(False)
            ModFrm.Location = OrgLoc
            If TypeOf ModFrm Is Form Then CType(ModFrm, Form).Activate()
        End Sub

        Private Shared Sub EnableOwner(Flg As Boolean)
            If Host.Owner Is Nothing Then Return
            If PromptInteraction.XplTyp IsNot Nothing Then
                PromptInteraction.Xpl("EnableWindow", Host.Owner.Handle, Flg)
            Else
                EnableWindow(Host.Owner.Handle, Flg)
            End If
        End Sub

        <System.Runtime.InteropServices.DllImport("user32.dll")>
        Private Shared Function EnableWindow(hWnd As IntPtr, bEnable As Boolean) As Boolean
        End Function

    End Class

    ''' <summary>
    ''' While a prompt waits for a line typed at acad.exe, whatever dialogs are open. Mono's toolkit
    ''' disables the other forms while a dialog is shown modally (a disabled form passes its
    ''' activation on to that dialog) and keeps its modal forms on a stack whose top it activates again
    ''' whenever another window of the program is activated: typed lines would reach the dialog. So
    ''' the modality of the open modal forms is lifted (top first) and the main window is enabled and
    ''' activated. Dispose gives the forms still open and shown their modality back, in their order,
    ''' the main window its state (enabled when they all closed meanwhile) and the top form the focus.
    ''' Without Mono's toolkit or a main window it does nothing.
    ''' </summary>
    Friend NotInheritable Class PromptInteraction
        Implements IDisposable

        ' Mono's toolkit layer, Nothing on Windows; its internal members are called by name.
        Friend Shared ReadOnly XplTyp As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Private ReadOnly OwnFrm As Form = TryCast(Host.Owner, Form)
        Private ReadOnly ModFrm As Form()
        Private ReadOnly OwnEnb As Boolean

        Friend Sub New()
            If XplTyp Is Nothing OrElse OwnFrm Is Nothing OrElse OwnFrm.IsDisposed Then Return
            ModFrm = System.Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(Frm) Frm.Modal AndAlso Frm.Visible).ToArray
            For Ndx = ModFrm.Length - 1 To 0 Step -1
                Xpl("SetModal", ModFrm(Ndx).Handle, False)
            Next
            OwnEnb = OwnFrm.Enabled
            OwnFrm.Enabled = True
            OwnFrm.Activate()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If ModFrm Is Nothing OrElse OwnFrm.IsDisposed Then Return
            ' A form closed meanwhile has left the open forms, and has enabled what it disabled.
            Dim OpnFrm = System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList
            Dim ShwFrm = ModFrm.Where(Function(Frm) OpnFrm.Contains(Frm) AndAlso Frm.Visible).ToArray
            For Each Frm In ShwFrm
                Xpl("SetModal", Frm.Handle, True)
            Next
            OwnFrm.Enabled = OwnEnb OrElse ShwFrm.Length = 0
            If ShwFrm.Length > 0 Then ShwFrm.Last.Activate()
        End Sub

        Friend Shared Function Xpl(MthNam As String, ParamArray ArgLst As Object()) As Object
            Return XplTyp.GetMethod(MthNam, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, ArgLst)
        End Function

    End Class

    ''' <summary>
    ''' What every prompt shows.
    ''' </summary>
    Public MustInherit Class PromptOptions

        Friend ReadOnly Message As String

        Protected Sub New(message As String)
            Me.Message = message
        End Sub

    End Class

    Public Class PromptPointOptions
        Inherits PromptOptions

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    Public Class PromptDistanceOptions
        Inherits PromptOptions

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Property AllowZero As Boolean = True
        Public Property AllowNegative As Boolean = True

    End Class

    Public Class PromptEntityOptions
        Inherits PromptOptions

        Private ReadOnly AlwCls As New Dictionary(Of Type, Boolean)
        Friend RejectMessage As String = "*Invalid selection*"

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub SetRejectMessage(message As String)
            RejectMessage = message
        End Sub

        ''' <summary>
        ''' Allows the class, and its derived classes unless exactMatch; with none added, all are.
        ''' </summary>
        Public Sub AddAllowedClass(type As Type, exactMatch As Boolean)
            AlwCls(type) = exactMatch
        End Sub

        Friend Function Allows(EntTyp As Type) As Boolean
            Return AlwCls.Count = 0 OrElse AlwCls.Any(Function(Itm) EntTyp Is Itm.Key OrElse (Not Itm.Value AndAlso Itm.Key.IsAssignableFrom(EntTyp)))
        End Function

    End Class

    Public Class PromptNestedEntityOptions
        Inherits PromptOptions

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

    End Class

    ''' <summary>
    ''' How a prompt ended.
    ''' </summary>
    Public MustInherit Class PromptResult

        Public ReadOnly Property Status As PromptStatus

        Protected Sub New(status As PromptStatus)
            Me.Status = status
        End Sub

    End Class

    Public Class PromptPointResult
        Inherits PromptResult

        Public ReadOnly Property Value As Point3d

        Friend Sub New(status As PromptStatus, value As Point3d)
            MyBase.New(status)
            Me.Value = If(status = PromptStatus.OK, value, New Point3d)
        End Sub

    End Class

    Public Class PromptDoubleResult
        Inherits PromptResult

        Public ReadOnly Property Value As Double

        Friend Sub New(status As PromptStatus, value As Double)
            MyBase.New(status)
            Me.Value = If(status = PromptStatus.OK, value, 0)
        End Sub

    End Class

    Public Class PromptEntityResult
        Inherits PromptResult

        Public ReadOnly Property ObjectId As ObjectId

        Friend Sub New(status As PromptStatus, EntId As DatabaseServices.ObjectId)
            MyBase.New(status)
            ObjectId = If(status = PromptStatus.OK, EntId, DatabaseServices.ObjectId.Null)
        End Sub

    End Class

    Public Class PromptNestedEntityResult
        Inherits PromptEntityResult

        Friend Sub New(status As PromptStatus, EntId As ObjectId)
            MyBase.New(status, EntId)
        End Sub

    End Class

    Public NotInheritable Class PromptSelectionResult

        Public ReadOnly Property Status As PromptStatus
        Public ReadOnly Property Value As SelectionSet

        Friend Sub New(status As PromptStatus, value As SelectionSet)
            Me.Status = status
            Me.Value = value
        End Sub

    End Class

    ''' <summary>
    ''' The conditions, all of which an entity must meet to be selected (DXF 0 type names, 2 block
    ''' name, 8 layer, 1001 application with xdata; acdbmgd's SelectionMatch applies them).
    ''' </summary>
    Public NotInheritable Class SelectionFilter

        Friend ReadOnly Values As TypedValue()

        Public Sub New(value As TypedValue())
            Values = value
        End Sub

    End Class

    Public NotInheritable Class SelectionSet

        Private ReadOnly SelIds As ObjectId()

        Friend Sub New(Ids As ObjectId())
            SelIds = Ids
        End Sub

        Public Function GetObjectIds() As ObjectId()
            Return CType(SelIds.Clone, ObjectId())
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return SelIds.Length
            End Get
        End Property

    End Class

End Namespace
