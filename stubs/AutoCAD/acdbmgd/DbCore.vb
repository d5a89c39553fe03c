' Stand-in for AutoCAD's Autodesk.AutoCAD.DatabaseServices core (acdbmgd.dll): the database, its
' object ids and handles, database objects with xdata, typed values and result buffers, and
' transactions that commit or roll back.
'
' How it works: a Database keeps every resident object by handle in a table of stubs; an ObjectId
' is a stub. An object is opened by handing out the one resident instance. Every change to a
' resident object calls Touch first, which keeps a copy of the object's state in the database's
' top transaction (once per transaction); objects added while a transaction is open are listed in
' it. Abort (Dispose without Commit) copies the kept states back and drops the added objects; the
' Commit of a nested transaction hands its copies and additions to the transaction below it.

Imports System.Reflection
Imports Autodesk.AutoCAD.Geometry
Imports AcRx = Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Enum DwgVersion
        AC1015 = 1015
        AC1018 = 1018
        AC1021 = 1021
        AC1024 = 1024
        AC1027 = 1027
        AC1032 = 1032
        Current = 1032
        Newest = 1032
    End Enum

    Public Enum DxfCode
        Start = 0
        ExtendedDataAsciiString = 1000
        ExtendedDataRegAppName = 1001
    End Enum

    ''' <summary>
    ''' A resident object's entry in its database: the handle and the object.
    ''' </summary>
    Friend NotInheritable Class DbStub
        Friend ReadOnly Dbs As Database
        Friend ReadOnly Hnd As Long
        Friend Obj As DBObject
        ''' <summary>True once the object was dropped by an aborted transaction.</summary>
        Friend Removed As Boolean

        Friend Sub New(Db As Database, HndVal As Long, DbObj As DBObject)
            Dbs = Db : Hnd = HndVal : Obj = DbObj
        End Sub
    End Class

    Public Structure Handle
        Private ReadOnly HndVal As Long

        Public Sub New(value As Long)
            HndVal = value
        End Sub

        Public ReadOnly Property Value As Long
            Get
                Return HndVal
            End Get
        End Property

        ''' <summary>Hexadecimal, upper case, as AutoCAD shows handles.</summary>
        Public Overrides Function ToString() As String
            Return HndVal.ToString("X")
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Handle AndAlso DirectCast(obj, Handle).HndVal = HndVal
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return HndVal.GetHashCode()
        End Function

        Public Shared Operator =(a As Handle, b As Handle) As Boolean
            Return a.HndVal = b.HndVal
        End Operator

        Public Shared Operator <>(a As Handle, b As Handle) As Boolean
            Return a.HndVal <> b.HndVal
        End Operator
    End Structure

    Public Structure ObjectId
        Friend ReadOnly Stb As DbStub

        Friend Sub New(Stub As DbStub)
            Stb = Stub
        End Sub

        Public Shared ReadOnly Property Null As ObjectId
            Get
                Return New ObjectId(Nothing)
            End Get
        End Property

        Public ReadOnly Property IsNull As Boolean
            Get
                Return Stb Is Nothing
            End Get
        End Property

        ''' <summary>False for Null and for an object that an aborted transaction dropped.</summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return Stb IsNot Nothing AndAlso Not Stb.Removed
            End Get
        End Property

        Public ReadOnly Property IsErased As Boolean
            Get
                Return Stb IsNot Nothing AndAlso (Stb.Removed OrElse Stb.Obj.ErsFlg)
            End Get
        End Property

        Public ReadOnly Property Handle As Handle
            Get
                Return If(Stb Is Nothing, New Handle(0), New Handle(Stb.Hnd))
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return If(Stb Is Nothing, Nothing, Stb.Dbs)
            End Get
        End Property

        ''' <summary>Opens the object through the top transaction of the id's own database.</summary>
        Public Function GetObject(mode As OpenMode) As DBObject
            Return GetObject(mode, False)
        End Function

        Friend Function GetObject(mode As OpenMode, openErased As Boolean) As DBObject
            If Stb Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NullObjectId)
            Dim TopTrn As Transaction = Stb.Dbs.TransactionManager.TopTransaction
            If TopTrn Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NoActiveTransactions)
            Return TopTrn.GetObject(Me, mode, openErased)
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is ObjectId AndAlso DirectCast(obj, ObjectId).Stb Is Stb
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(Stb Is Nothing, 0, Stb.GetHashCode())
        End Function

        Public Shared Operator =(a As ObjectId, b As ObjectId) As Boolean
            Return a.Stb Is b.Stb
        End Operator

        Public Shared Operator <>(a As ObjectId, b As ObjectId) As Boolean
            Return a.Stb IsNot b.Stb
        End Operator

        Public Overrides Function ToString() As String
            Return "(" & If(Stb Is Nothing, 0, Stb.Hnd) & ")"
        End Function
    End Structure

    ''' <summary>
    ''' A group code and its value. Values are kept as given; they are converted to the code's type
    ''' when they are stored as xdata or xrecord data.
    ''' </summary>
    Public Structure TypedValue
        Private ReadOnly TypCod As Short
        Private ReadOnly TypVal As Object

        Public Sub New(typeCode As Integer, value As Object)
            TypCod = CShort(typeCode) : TypVal = value
        End Sub

        Public Sub New(typeCode As Integer)
            TypCod = CShort(typeCode) : TypVal = Nothing
        End Sub

        Public ReadOnly Property TypeCode As Short
            Get
                Return TypCod
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return TypVal
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "(" & TypCod & "," & Convert.ToString(TypVal, Globalization.CultureInfo.CurrentCulture) & ")"
        End Function
    End Structure

    Public Class ResultBuffer
        Implements IDisposable, IEnumerable(Of TypedValue)

        Friend ReadOnly ValLst As New List(Of TypedValue)

        Public Sub New()
        End Sub

        Public Sub New(ParamArray values As TypedValue())
            If values IsNot Nothing Then ValLst.AddRange(values)
        End Sub

        Public Sub Add(value As TypedValue)
            ValLst.Add(value)
        End Sub

        Public Function AsArray() As TypedValue()
            Return ValLst.ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator(Of TypedValue) Implements IEnumerable(Of TypedValue).GetEnumerator
            Return ValLst.ToList().GetEnumerator()
        End Function

        Private Function GetEnumObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Overrides Function ToString() As String
            Return "(" & String.Join("", ValLst.Select(Function(t) t.ToString())) & ")"
        End Function
    End Class

    ''' <summary>
    ''' A box, MinPoint to MaxPoint. A new (default) value is the zero box at the origin, so the
    ''' first AddPoint or AddExtents unites with the origin, as the .NET structure of AutoCAD does.
    ''' </summary>
    Public Structure Extents3d
        Private ExtMin, ExtMax As Point3d

        Public Sub New(min As Point3d, max As Point3d)
            ExtMin = min : ExtMax = max
        End Sub

        Public ReadOnly Property MinPoint As Point3d
            Get
                Return ExtMin
            End Get
        End Property

        Public ReadOnly Property MaxPoint As Point3d
            Get
                Return ExtMax
            End Get
        End Property

        Public Sub AddPoint(point As Point3d)
            ExtMin = New Point3d(Math.Min(ExtMin.X, point.X), Math.Min(ExtMin.Y, point.Y), Math.Min(ExtMin.Z, point.Z))
            ExtMax = New Point3d(Math.Max(ExtMax.X, point.X), Math.Max(ExtMax.Y, point.Y), Math.Max(ExtMax.Z, point.Z))
        End Sub

        Public Sub AddExtents(extents As Extents3d)
            AddPoint(extents.MinPoint)
            AddPoint(extents.MaxPoint)
        End Sub

        ''' <summary>The box around the eight transformed corners.</summary>
        Public Sub TransformBy(transform As Matrix3d)
            Dim CrnLst As List(Of Point3d) = Corners().Select(Function(p) transform.Apply(p)).ToList()
            ExtMin = CrnLst(0) : ExtMax = CrnLst(0)
            For Each CrnPnt As Point3d In CrnLst
                AddPoint(CrnPnt)
            Next
        End Sub

        Friend Function Corners() As List(Of Point3d)
            Dim CrnLst As New List(Of Point3d)
            For Each XVal As Double In {ExtMin.X, ExtMax.X}
                For Each YVal As Double In {ExtMin.Y, ExtMax.Y}
                    For Each ZVal As Double In {ExtMin.Z, ExtMax.Z}
                        CrnLst.Add(New Point3d(XVal, YVal, ZVal))
                    Next
                Next
            Next
            Return CrnLst
        End Function

        ''' <summary>The box around a list of points (which must not be empty).</summary>
        Friend Shared Function Around(PntLst As IEnumerable(Of Point3d)) As Extents3d
            Dim FstPnt As Point3d = PntLst.First(), NewExt As New Extents3d(FstPnt, FstPnt)
            For Each NxtPnt As Point3d In PntLst
                NewExt.AddPoint(NxtPnt)
            Next
            Return NewExt
        End Function

        Public Overrides Function ToString() As String
            Return "(" & ExtMin.ToString() & "," & ExtMax.ToString() & ")"
        End Function
    End Structure

    ''' <summary>
    ''' The base of every database object: id, handle, owner, erase, xdata, and the state copies that
    ''' transactions keep.
    ''' </summary>
    Public MustInherit Class DBObject
        Implements IDisposable

        Friend Stub As DbStub
        Friend OwnId As ObjectId
        Friend ErsFlg As Boolean
        Friend XdtLst As New List(Of TypedValue)

        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return New ObjectId(Stub)
            End Get
        End Property

        Public ReadOnly Property Handle As Handle
            Get
                Return If(Stub Is Nothing, New Handle(0), New Handle(Stub.Hnd))
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return If(Stub Is Nothing, Nothing, Stub.Dbs)
            End Get
        End Property

        Public ReadOnly Property OwnerId As ObjectId
            Get
                Return OwnId
            End Get
        End Property

        Public ReadOnly Property IsErased As Boolean
            Get
                Return ErsFlg
            End Get
        End Property

        Public Sub UpgradeOpen()
            Touch()
        End Sub

        Public Sub [Erase]()
            [Erase](True)
        End Sub

        Friend Sub [Erase](erasing As Boolean)
            If Stub Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NotInDatabase)
            If ErsFlg = erasing Then Return
            Touch()
            ErsFlg = erasing
        End Sub

        ''' <summary>Harmless on resident objects: the database keeps them.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>
        ''' Every application's data, each starting with its 1001 entry; Nothing when there is none.
        ''' </summary>
        Public Property XData As ResultBuffer
            Get
                If XdtLst.Count = 0 Then Return Nothing
                Return New ResultBuffer(XdtLst.ToArray())
            End Get
            Set(value As ResultBuffer)
                If value Is Nothing Then Return
                Dim NewLst As List(Of TypedValue) = value.ValLst.Select(Function(t) DxfVal.Norm(t)).ToList()
                If NewLst.Count = 0 Then Return
                If NewLst(0).TypeCode <> 1001 Then Throw New AcRx.Exception(AcRx.ErrorStatus.BadDxfSequence)
                Dim Grps As List(Of List(Of TypedValue)) = XdataGroups(NewLst)
                For Each NewGrp As List(Of TypedValue) In Grps
                    Dim AppNam As String = CStr(NewGrp(0).Value)
                    If Stub IsNot Nothing AndAlso Not Stub.Dbs.Loading AndAlso Not Stub.Dbs.RegAppKnown(AppNam) Then
                        Throw New AcRx.Exception(AcRx.ErrorStatus.RegappIdNotFound)
                    End If
                Next
                Touch()
                Dim OldGrp As List(Of List(Of TypedValue)) = XdataGroups(XdtLst)
                For Each NewGrp As List(Of TypedValue) In Grps
                    Dim AppNam As String = CStr(NewGrp(0).Value),
                        OldIdx As Integer = OldGrp.FindIndex(Function(g) String.Equals(CStr(g(0).Value), AppNam, StringComparison.OrdinalIgnoreCase))
                    ' A group holding only its 1001 entry removes that application's data.
                    If NewGrp.Count = 1 Then
                        If OldIdx >= 0 Then OldGrp.RemoveAt(OldIdx)
                    ElseIf OldIdx >= 0 Then
                        OldGrp(OldIdx) = NewGrp
                    Else
                        OldGrp.Add(NewGrp)
                    End If
                Next
                XdtLst = OldGrp.SelectMany(Function(g) g).ToList()
            End Set
        End Property

        ''' <summary>The application's data starting with its 1001 entry, or Nothing.</summary>
        Public Function GetXDataForApplication(applicationName As String) As ResultBuffer
            For Each AppGrp As List(Of TypedValue) In XdataGroups(XdtLst)
                If String.Equals(CStr(AppGrp(0).Value), applicationName, StringComparison.OrdinalIgnoreCase) Then
                    Return New ResultBuffer(AppGrp.ToArray())
                End If
            Next
            Return Nothing
        End Function

        Friend Shared Function XdataGroups(ValLst As List(Of TypedValue)) As List(Of List(Of TypedValue))
            Dim GrpLst As New List(Of List(Of TypedValue))
            For Each TypVal As TypedValue In ValLst
                If TypVal.TypeCode = 1001 OrElse GrpLst.Count = 0 Then GrpLst.Add(New List(Of TypedValue))
                GrpLst(GrpLst.Count - 1).Add(TypVal)
            Next
            Return GrpLst
        End Function

        Friend Function HasXdataFor(AppNam As String) As Boolean
            Return XdtLst.Any(Function(t) t.TypeCode = 1001 AndAlso SelectionMatch.WcMatch(CStr(t.Value), AppNam))
        End Function

        ''' <summary>
        ''' Called before any change: keeps the state for the top transaction of the database.
        ''' </summary>
        Friend Sub Touch()
            If Stub Is Nothing OrElse Stub.Dbs.Loading Then Return
            Dim TopTrn As Transaction = Stub.Dbs.TransactionManager.TopTransaction
            If TopTrn IsNot Nothing Then TopTrn.Keep(Me)
        End Sub

        ''' <summary>A copy of every field, with lists copied so that later changes don't reach it.</summary>
        Friend Function CopyState() As DBObject
            Dim CpyObj As DBObject = DirectCast(MemberwiseClone(), DBObject)
            For Each FldInf As FieldInfo In StateFields(Me.GetType())
                Dim FldVal As Object = FldInf.GetValue(Me)
                If FldVal IsNot Nothing AndAlso FldVal.GetType().IsGenericType AndAlso
                   FldVal.GetType().GetGenericTypeDefinition() Is GetType(List(Of )) Then
                    FldInf.SetValue(CpyObj, Activator.CreateInstance(FldVal.GetType(), FldVal))
                End If
            Next
            Return CpyObj
        End Function

        Friend Sub LoadState(SrcObj As DBObject)
            For Each FldInf As FieldInfo In StateFields(Me.GetType())
                FldInf.SetValue(Me, FldInf.GetValue(SrcObj))
            Next
        End Sub

        Private Shared ReadOnly FldCch As New Dictionary(Of Type, List(Of FieldInfo))

        Private Shared Function StateFields(ObjTyp As Type) As List(Of FieldInfo)
            SyncLock FldCch
                Dim FldLst As List(Of FieldInfo) = Nothing
                If FldCch.TryGetValue(ObjTyp, FldLst) Then Return FldLst
                FldLst = New List(Of FieldInfo)
                Dim CurTyp As Type = ObjTyp
                Do While CurTyp IsNot Nothing AndAlso CurTyp IsNot GetType(Object)
                    FldLst.AddRange(CurTyp.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).
                                    Where(Function(f) f.Name <> "Stub"))
                    CurTyp = CurTyp.BaseType
                Loop
                FldCch(ObjTyp) = FldLst
                Return FldLst
            End SyncLock
        End Function
    End Class

    ''' <summary>
    ''' Conversion of a group code's value to the type the database stores for that code.
    ''' Values of string codes (1..9, 100..102, 300..309, 410..419, 999..1003) are kept as strings:
    ''' any other value (a number, a Date) is turned into its text in the current culture.
    ''' </summary>
    Friend Module DxfVal
        Friend Function Norm(TypVal As TypedValue) As TypedValue
            Return New TypedValue(TypVal.TypeCode, NormVal(TypVal.TypeCode, TypVal.Value))
        End Function

        Friend Function KindOf(TypCod As Integer) As Char
            Select Case TypCod
                Case 10 To 18, 110 To 112, 1010 To 1013 : Return "P"c
                Case 38 To 59, 140 To 149, 210 To 239, 460 To 469, 1040 To 1042 : Return "D"c
                Case 60 To 79, 170 To 179, 270 To 289, 370 To 389, 400 To 409, 1060 To 1070 : Return "S"c
                Case 90 To 99, 420 To 429, 440 To 459, 1071 : Return "I"c
                Case 160 To 169 : Return "L"c
                Case 290 To 299 : Return "B"c
                Case 320 To 369, 390 To 399, 480, 481 : Return "O"c
                Case Else : Return "T"c
            End Select
        End Function

        Friend Function NormVal(TypCod As Integer, RawVal As Object) As Object
            Dim CulInf As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
            Select Case KindOf(TypCod)
                Case "P"c
                    If TypeOf RawVal Is Point3d Then Return RawVal
                    If TypeOf RawVal Is Point2d Then Return New Point3d(DirectCast(RawVal, Point2d).X, DirectCast(RawVal, Point2d).Y, 0)
                    Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
                Case "D"c : Return Convert.ToDouble(RawVal, CulInf)
                Case "S"c : Return Convert.ToInt16(RawVal, CulInf)
                Case "I"c : Return Convert.ToInt32(RawVal, CulInf)
                Case "L"c : Return Convert.ToInt64(RawVal, CulInf)
                Case "B"c : Return Convert.ToBoolean(RawVal, CulInf)
                Case "O"c
                    If TypeOf RawVal Is ObjectId Then Return RawVal
                    Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
                Case Else
                    If TypCod = 1004 AndAlso TypeOf RawVal Is Byte() Then Return RawVal
                    Return If(RawVal Is Nothing, "", Convert.ToString(RawVal, CulInf))
            End Select
        End Function
    End Module

    Public NotInheritable Class TransactionManager
        Private ReadOnly MgrDbs As Database
        Friend ReadOnly TrnStk As New List(Of Transaction)

        Friend Sub New(Dbs As Database)
            MgrDbs = Dbs
        End Sub

        Public Function StartTransaction() As Transaction
            Dim NewTrn As New Transaction(Me)
            TrnStk.Add(NewTrn)
            Return NewTrn
        End Function

        ''' <summary>The innermost open transaction, or Nothing.</summary>
        Public ReadOnly Property TopTransaction As Transaction
            Get
                Return If(TrnStk.Count = 0, Nothing, TrnStk(TrnStk.Count - 1))
            End Get
        End Property

        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return GetObject(id, mode, False)
        End Function

        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            If TopTransaction Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NoActiveTransactions)
            Return TopTransaction.GetObject(id, mode, openErased)
        End Function
    End Class

    ''' <summary>
    ''' Commit keeps the changes; Dispose without Commit rolls back every change made while it was
    ''' the top transaction, new objects included.
    ''' </summary>
    Public NotInheritable Class Transaction
        Implements IDisposable

        Private ReadOnly TrnMgr As TransactionManager
        Private ReadOnly KepSta As New Dictionary(Of DBObject, DBObject)
        Private ReadOnly NewObj As New List(Of DBObject)
        Private ReadOnly NewSet As New HashSet(Of DBObject)
        Private TrnEnd As Boolean

        Friend Sub New(Mgr As TransactionManager)
            TrnMgr = Mgr
        End Sub

        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return TrnMgr
            End Get
        End Property

        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return GetObject(id, mode, False)
        End Function

        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            If id.IsNull Then Throw New AcRx.Exception(AcRx.ErrorStatus.NullObjectId)
            If id.Stb.Removed OrElse (id.Stb.Obj.ErsFlg AndAlso Not openErased) Then Throw New AcRx.Exception(AcRx.ErrorStatus.WasErased)
            If mode = OpenMode.ForWrite Then id.Stb.Obj.Touch()
            Return id.Stb.Obj
        End Function

        ''' <summary>
        ''' The object is already in the transaction since it was added to the database; False
        ''' drops it again.
        ''' </summary>
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
            If obj Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
            If obj.Stub Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NotInDatabase)
            If Not add Then obj.[Erase]()
        End Sub

        Friend Sub Keep(DbObj As DBObject)
            If TrnEnd OrElse NewSet.Contains(DbObj) OrElse KepSta.ContainsKey(DbObj) Then Return
            KepSta(DbObj) = DbObj.CopyState()
        End Sub

        Friend Sub Added(DbObj As DBObject)
            If NewSet.Add(DbObj) Then NewObj.Add(DbObj)
        End Sub

        Public Sub Commit()
            If TrnEnd Then Return
            TrnEnd = True
            Dim StkIdx As Integer = TrnMgr.TrnStk.IndexOf(Me)
            ' A nested transaction hands what it kept to the one it runs in.
            If StkIdx > 0 Then
                Dim OutTrn As Transaction = TrnMgr.TrnStk(StkIdx - 1)
                For Each KepPar As KeyValuePair(Of DBObject, DBObject) In KepSta
                    If Not OutTrn.NewSet.Contains(KepPar.Key) AndAlso Not OutTrn.KepSta.ContainsKey(KepPar.Key) Then
                        OutTrn.KepSta(KepPar.Key) = KepPar.Value
                    End If
                Next
                For Each AddObj As DBObject In NewObj
                    OutTrn.Added(AddObj)
                Next
            End If
            TrnMgr.TrnStk.Remove(Me)
        End Sub

        Friend Sub Abort()
            If TrnEnd Then Return
            TrnEnd = True
            For Each KepPar As KeyValuePair(Of DBObject, DBObject) In KepSta
                KepPar.Key.LoadState(KepPar.Value)
            Next
            For Each AddObj As DBObject In NewObj
                AddObj.ErsFlg = True
                AddObj.Stub.Removed = True
                AddObj.Stub.Dbs.Drop(AddObj.Stub)
            Next
            TrnMgr.TrnStk.Remove(Me)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not TrnEnd Then Abort()
        End Sub
    End Class

    ''' <summary>
    ''' The host's services: the working database and the product's registry key.
    ''' </summary>
    Public Class HostApplicationServices
        Private Shared ReadOnly HstCur As New HostApplicationServices
        Private Shared WrkDbs As Database

        ''' <summary>Registry root of the product, relative to HKCU/HKLM; the host may set it.</summary>
        Friend Shared ProductRootKey As String = "Software\Autodesk\AutoCAD\R24.1\ACAD-5101:409"

        Protected Sub New()
        End Sub

        Public Shared ReadOnly Property Current As HostApplicationServices
            Get
                Return HstCur
            End Get
        End Property

        Public Shared Property WorkingDatabase As Database
            Get
                Return WrkDbs
            End Get
            Set(value As Database)
                WrkDbs = value
            End Set
        End Property

        Public ReadOnly Property MachineRegistryProductRootKey As String
            Get
                Return ProductRootKey
            End Get
        End Property

    End Class

    ''' <summary>
    ''' DXF names of the classes, as selection filters (group 0) and RXClass.DxfName give them.
    ''' </summary>
    Friend Module DbNames
        Friend Function DxfOf(ObjTyp As Type) As String
            Select Case ObjTyp.Name
                Case "BlockReference" : Return "INSERT"
                Case "Line" : Return "LINE"
                Case "Polyline" : Return "LWPOLYLINE"
                Case "Circle" : Return "CIRCLE"
                Case "DBText" : Return "TEXT"
                Case "AttributeDefinition" : Return "ATTDEF"
                Case "AttributeReference" : Return "ATTRIB"
                Case "MText" : Return "MTEXT"
                Case "Solid" : Return "SOLID"
                Case "Hatch" : Return "HATCH"
                Case "RasterImage" : Return "IMAGE"
                Case "RasterImageDef" : Return "IMAGEDEF"
                Case "Solid3d" : Return "3DSOLID"
                Case "Xrecord" : Return "XRECORD"
                Case "DBDictionary" : Return "DICTIONARY"
                Case "DictionaryWithDefaultDictionary" : Return "ACDBDICTIONARYWDFLT"
                Case "DrawOrderTable" : Return "SORTENTSTABLE"
                Case "BlockTableRecord" : Return "BLOCK_RECORD"
                Case "LayerTableRecord" : Return "LAYER"
                Case "LinetypeTableRecord" : Return "LTYPE"
                Case "TextStyleTableRecord" : Return "STYLE"
                Case "RegAppTableRecord" : Return "APPID"
                Case "ViewTableRecord" : Return "VIEW"
                Case "BlockTable" : Return "TABLE"
                Case Else : Return ObjTyp.Name.ToUpperInvariant()
            End Select
        End Function
    End Module

End Namespace
