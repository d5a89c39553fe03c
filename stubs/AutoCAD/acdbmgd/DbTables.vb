' Stand-in for AutoCAD's symbol tables, dictionaries and xrecords in
' Autodesk.AutoCAD.DatabaseServices (acdbmgd.dll): block, layer, linetype, text style and regapp
' tables with their records, the named objects dictionary, draw order, and id collections.

Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Geometry
Imports AcRx = Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    Public Enum LineWeight
        ByLineWeightDefault = -3
        ByBlock = -2
        ByLayer = -1
        LineWeight000 = 0
        LineWeight005 = 5
        LineWeight009 = 9
        LineWeight013 = 13
        LineWeight015 = 15
        LineWeight018 = 18
        LineWeight020 = 20
        LineWeight025 = 25
        LineWeight030 = 30
        LineWeight035 = 35
        LineWeight040 = 40
        LineWeight050 = 50
        LineWeight053 = 53
        LineWeight060 = 60
        LineWeight070 = 70
        LineWeight080 = 80
        LineWeight090 = 90
        LineWeight100 = 100
        LineWeight106 = 106
        LineWeight120 = 120
        LineWeight140 = 140
        LineWeight158 = 158
        LineWeight200 = 200
        LineWeight211 = 211
    End Enum

    ''' <summary>Ids of the table's records, erased ones left out.</summary>
    Public NotInheritable Class SymbolTableEnumerator
        Implements IEnumerator(Of ObjectId)

        Private ReadOnly IdsLst As List(Of ObjectId)
        Private IdsPos As Integer = -1

        Friend Sub New(Ids As IEnumerable(Of ObjectId))
            IdsLst = Ids.ToList()
        End Sub

        Public ReadOnly Property Current As ObjectId Implements IEnumerator(Of ObjectId).Current
            Get
                Return IdsLst(IdsPos)
            End Get
        End Property

        Private ReadOnly Property CurrentObj As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            Do
                IdsPos += 1
            Loop While IdsPos < IdsLst.Count AndAlso IdsLst(IdsPos).IsErased
            Return IdsPos < IdsLst.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            IdsPos = -1
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A table of named records; names are compared ignoring case.
    ''' </summary>
    Public MustInherit Class SymbolTable
        Inherits DBObject
        Implements IEnumerable(Of ObjectId)

        Friend RecIds As New List(Of ObjectId)

        Friend MustOverride ReadOnly Property RecType As Type

        Friend Function Find(Nam As String) As SymbolTableRecord
            For Each RecOid As ObjectId In RecIds
                Dim TblRec As SymbolTableRecord = DirectCast(RecOid.Stb.Obj, SymbolTableRecord)
                If Not TblRec.ErsFlg AndAlso String.Equals(TblRec.RecNam, Nam, StringComparison.OrdinalIgnoreCase) Then Return TblRec
            Next
            Return Nothing
        End Function

        ''' <summary>The record's id; throws eKeyNotFound when there is none by that name.</summary>
        Default Public ReadOnly Property Item(key As String) As ObjectId
            Get
                Dim TblRec As SymbolTableRecord = Find(key)
                If TblRec Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.KeyNotFound)
                Return TblRec.ObjectId
            End Get
        End Property

        Public Function Has(key As String) As Boolean
            Return key IsNot Nothing AndAlso Find(key) IsNot Nothing
        End Function

        Public Function Add(value As SymbolTableRecord) As ObjectId
            If Stub Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NotInDatabase)
            If value Is Nothing OrElse Not RecType.IsInstanceOfType(value) Then Throw New AcRx.Exception(AcRx.ErrorStatus.WrongObjectType)
            If String.IsNullOrEmpty(value.RecNam) Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidSymbolTableName)
            If Find(value.RecNam) IsNot Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.DuplicateRecordName)
            Touch()
            Dim NewOid As ObjectId = Stub.Dbs.AddObject(value)
            value.OwnId = ObjectId
            RecIds.Add(NewOid)
            Return NewOid
        End Function

        Public Function GetEnumerator() As SymbolTableEnumerator
            Return New SymbolTableEnumerator(RecIds)
        End Function

        Private Function GetEnumTyp() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public MustInherit Class SymbolTableRecord
        Inherits DBObject

        Friend RecNam As String = ""

        ''' <summary>Renaming to a name that another record of the table has throws eDuplicateRecordName.</summary>
        Public Property Name As String
            Get
                Return RecNam
            End Get
            Set(value As String)
                Dim OwnTbl As SymbolTable = If(Stub Is Nothing OrElse OwnId.IsNull, Nothing, TryCast(OwnId.Stb.Obj, SymbolTable))
                If OwnTbl IsNot Nothing Then
                    If String.IsNullOrEmpty(value) Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidSymbolTableName)
                    Dim OthRec As SymbolTableRecord = OwnTbl.Find(value)
                    If OthRec IsNot Nothing AndAlso OthRec IsNot Me Then Throw New AcRx.Exception(AcRx.ErrorStatus.DuplicateRecordName)
                End If
                Touch()
                RecNam = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return RecNam
        End Function
    End Class

    Public NotInheritable Class BlockTable
        Inherits SymbolTable

        Friend Overrides ReadOnly Property RecType As Type
            Get
                Return GetType(BlockTableRecord)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The block's entities, erased ones left out; erasing while enumerating is allowed.
    ''' </summary>
    Public NotInheritable Class BlockTableRecordEnumerator
        Implements IEnumerator(Of ObjectId)

        Private ReadOnly IdsEnu As SymbolTableEnumerator

        Friend Sub New(Ids As IEnumerable(Of ObjectId))
            IdsEnu = New SymbolTableEnumerator(Ids)
        End Sub

        Public ReadOnly Property Current As ObjectId Implements IEnumerator(Of ObjectId).Current
            Get
                Return IdsEnu.Current
            End Get
        End Property

        Private ReadOnly Property CurrentObj As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            Return IdsEnu.MoveNext()
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            IdsEnu.Reset()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public NotInheritable Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable(Of ObjectId)

        Friend EntIds As New List(Of ObjectId)
        Friend BlkOrg As Point3d
        Friend BlkCmt As String = ""
        Friend XrfPth As String = ""
        Friend XrfOvl As Boolean
        Friend DotId As ObjectId

        Public Sub New()
        End Sub

        Public ReadOnly Property Comments As String
            Get
                Return BlkCmt
            End Get
        End Property

        Public ReadOnly Property PathName As String
            Get
                Return XrfPth
            End Get
        End Property

        Public ReadOnly Property IsLayout As Boolean
            Get
                Return RecNam.Equals("*Model_Space", StringComparison.OrdinalIgnoreCase) OrElse
                       RecNam.StartsWith("*Paper_Space", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public ReadOnly Property IsFromExternalReference As Boolean
            Get
                Return XrfPth <> "" AndAlso Not XrfOvl
            End Get
        End Property

        Public ReadOnly Property IsFromOverlayReference As Boolean
            Get
                Return XrfPth <> "" AndAlso XrfOvl
            End Get
        End Property

        Public ReadOnly Property HasAttributeDefinitions As Boolean
            Get
                Return LiveEntities().Any(Function(e) TypeOf e Is AttributeDefinition)
            End Get
        End Property

        Friend Function LiveEntities() As IEnumerable(Of Entity)
            Return EntIds.Where(Function(i) Not i.IsErased).Select(Function(i) DirectCast(i.Stb.Obj, Entity))
        End Function

        ''' <summary>Adds a new entity; ids of another database (layer, linetype, style) are matched by name.</summary>
        Public Function AppendEntity(entity As Entity) As ObjectId
            If Stub Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NotInDatabase)
            If entity Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
            entity.Adopt(Stub.Dbs)
            Touch()
            Dim NewOid As ObjectId = Stub.Dbs.AddObject(entity)
            entity.OwnId = ObjectId
            EntIds.Add(NewOid)
            Return NewOid
        End Function

        Public Function GetEnumerator() As BlockTableRecordEnumerator
            Return New BlockTableRecordEnumerator(EntIds)
        End Function

        Private Function GetEnumTyp() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>The block's draw order table, made on first use.</summary>
        Public ReadOnly Property DrawOrderTableId As ObjectId
            Get
                If DotId.IsNull AndAlso Stub IsNot Nothing Then
                    Dim WasLdg As Boolean = Stub.Dbs.Loading
                    Stub.Dbs.Loading = True
                    DotId = Stub.Dbs.AddObject(New DrawOrderTable With {.OwnId = ObjectId})
                    Stub.Dbs.Loading = WasLdg
                End If
                Return DotId
            End Get
        End Property

        ''' <summary>
        ''' A 32 x 32 picture of the block's geometry; Nothing for layouts and empty blocks, or where
        ''' System.Drawing cannot draw.
        ''' </summary>
        Public ReadOnly Property PreviewIcon As System.Drawing.Bitmap
            Get
                ' In AutoCAD, PreviewIcon returns the icon stored with the block record, which is
                ' Nothing until an icon has been generated for that block. This stub instead draws
                ' a new icon from the block's current outlines on every call. A non-layout block
                ' with geometry therefore gets a bitmap here even where AutoCAD would return
                ' Nothing.
                If IsLayout Then Return Nothing
                Dim OutLst As New List(Of List(Of Point3d))
                For Each BlkEnt As Entity In LiveEntities()
                    If TypeOf BlkEnt Is AttributeDefinition Then Continue For
                    BlkEnt.Outlines(Matrix3d.Identity, OutLst)
                Next
                If OutLst.Count = 0 Then Return Nothing
                Try
                    Dim AllExt As Extents3d = Extents3d.Around(OutLst.SelectMany(Function(l) l))
                    Dim ExtWid As Double = AllExt.MaxPoint.X - AllExt.MinPoint.X, ExtHgt As Double = AllExt.MaxPoint.Y - AllExt.MinPoint.Y,
                        SclVal As Double = 30 / Math.Max(Math.Max(ExtWid, ExtHgt), 0.000001)
                    Dim IcoBmp As New System.Drawing.Bitmap(32, 32)
                    Using IcoGfx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(IcoBmp)
                        IcoGfx.Clear(System.Drawing.Color.White)
                        For Each OutPts As List(Of Point3d) In OutLst
                            Dim PixPts() As System.Drawing.PointF = OutPts.Select(Function(p) New System.Drawing.PointF(
                                CSng(1 + (p.X - AllExt.MinPoint.X) * SclVal), CSng(31 - (p.Y - AllExt.MinPoint.Y) * SclVal))).ToArray()
                            If PixPts.Length > 1 Then IcoGfx.DrawLines(System.Drawing.Pens.Black, PixPts)
                        Next
                    End Using
                    Return IcoBmp
                Catch ExcDrw As System.Exception
                    Return Nothing
                End Try
            End Get
        End Property
    End Class

    Public NotInheritable Class LayerTable
        Inherits SymbolTable

        Friend Overrides ReadOnly Property RecType As Type
            Get
                Return GetType(LayerTableRecord)
            End Get
        End Property

        ''' <summary>
        ''' Sets each record's IsUsed: layer 0, the current layer, DEFPOINTS and the layers that an
        ''' entity of any block is on.
        ''' </summary>
        Public Sub GenerateUsageData()
            Dim UseIds As New HashSet(Of ObjectId) From {Stub.Dbs.LayerZero, Stub.Dbs.Clayer}
            For Each DbsEnt As Entity In Stub.Dbs.AllObjects().OfType(Of Entity)()
                If Not DbsEnt.EntLay.IsNull Then UseIds.Add(DbsEnt.EntLay)
            Next
            For Each RecOid As ObjectId In RecIds
                Dim LayRec As LayerTableRecord = DirectCast(RecOid.Stb.Obj, LayerTableRecord)
                LayRec.LayUse = UseIds.Contains(RecOid) OrElse LayRec.RecNam.Equals("Defpoints", StringComparison.OrdinalIgnoreCase)
            Next
        End Sub
    End Class

    Public NotInheritable Class LayerTableRecord
        Inherits SymbolTableRecord

        Friend LayOff, LayFrz, LayLck As Boolean
        Friend LayPlt As Boolean = True
        Friend LayClr As Color = Color.FromColorIndex(ColorMethod.ByAci, 7)
        Friend LayLtp As ObjectId
        Friend LayLwt As LineWeight = LineWeight.ByLineWeightDefault
        Friend LayPsn As String = "Normal"
        Friend LayTrs As New Transparency(CByte(255))
        Friend LayDsc As String = ""
        Friend LayVpv As Boolean
        Friend LayUse As Boolean = True

        Public Sub New()
        End Sub

        Public Property IsOff As Boolean
            Get
                Return LayOff
            End Get
            Set(value As Boolean)
                Touch() : LayOff = value
            End Set
        End Property

        ''' <summary>The current layer cannot be frozen (eInvalidLayer).</summary>
        Public Property IsFrozen As Boolean
            Get
                Return LayFrz
            End Get
            Set(value As Boolean)
                If value AndAlso Stub IsNot Nothing AndAlso ObjectId = Stub.Dbs.Clayer Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidLayer)
                Touch() : LayFrz = value
            End Set
        End Property

        Public Property IsLocked As Boolean
            Get
                Return LayLck
            End Get
            Set(value As Boolean)
                Touch() : LayLck = value
            End Set
        End Property

        Public Property IsPlottable As Boolean
            Get
                Return LayPlt
            End Get
            Set(value As Boolean)
                Touch() : LayPlt = value
            End Set
        End Property

        ''' <summary>As in AutoCAD, every layer counts as used until the table's GenerateUsageData.</summary>
        Public ReadOnly Property IsUsed As Boolean
            Get
                Return LayUse
            End Get
        End Property

        Public Property Color As Color
            Get
                Return LayClr
            End Get
            Set(value As Color)
                Touch() : LayClr = If(value, Color.FromColorIndex(ColorMethod.ByAci, 7))
            End Set
        End Property

        ''' <summary>Continuous when not set.</summary>
        Public Property LinetypeObjectId As ObjectId
            Get
                If LayLtp.IsNull AndAlso Stub IsNot Nothing Then Return Stub.Dbs.LtpCntId
                Return LayLtp
            End Get
            Set(value As ObjectId)
                Touch() : LayLtp = value
            End Set
        End Property

        Public Property LineWeight As LineWeight
            Get
                Return LayLwt
            End Get
            Set(value As LineWeight)
                Touch() : LayLwt = value
            End Set
        End Property

        Public ReadOnly Property PlotStyleName As String
            Get
                Return LayPsn
            End Get
        End Property

        ''' <summary>Set from an entry of the plot style name dictionary; the entry's key becomes PlotStyleName.</summary>
        Public Property PlotStyleNameId As ObjectId
            Get
                If Stub Is Nothing Then Return ObjectId.Null
                Dim PsnOid As ObjectId = Stub.Dbs.PlotStyleNameDictionaryId
                If PsnOid.IsNull Then Return ObjectId.Null
                Dim PsnDic As DBDictionary = DirectCast(PsnOid.Stb.Obj, DBDictionary)
                Return If(PsnDic.Contains(LayPsn), PsnDic.GetAt(LayPsn), ObjectId.Null)
            End Get
            Set(value As ObjectId)
                If value.IsNull Then Throw New AcRx.Exception(AcRx.ErrorStatus.NullObjectId)
                Dim OwnDic As DBDictionary = TryCast(value.Stb.Obj.OwnId.Stb?.Obj, DBDictionary)
                Dim KeyNam As String = If(OwnDic Is Nothing, Nothing, OwnDic.NameAt(value))
                If KeyNam Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.KeyNotFound)
                Touch() : LayPsn = KeyNam
            End Set
        End Property

        Public Property Transparency As Transparency
            Get
                Return LayTrs
            End Get
            Set(value As Transparency)
                Touch() : LayTrs = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return LayDsc
            End Get
            Set(value As String)
                Touch() : LayDsc = If(value, "")
            End Set
        End Property

        Public Property ViewportVisibilityDefault As Boolean
            Get
                Return LayVpv
            End Get
            Set(value As Boolean)
                Touch() : LayVpv = value
            End Set
        End Property
    End Class

    Public NotInheritable Class LinetypeTable
        Inherits SymbolTable

        Friend Overrides ReadOnly Property RecType As Type
            Get
                Return GetType(LinetypeTableRecord)
            End Get
        End Property
    End Class

    Public NotInheritable Class LinetypeTableRecord
        Inherits SymbolTableRecord

        Friend LtpDsc As String = ""
        ''' <summary>The pattern as in a .lin file's "A," line: dash lengths, gaps negative.</summary>
        Friend DshTxt As String = ""

        Public Sub New()
        End Sub

    End Class

    Public NotInheritable Class TextStyleTable
        Inherits SymbolTable

        Friend Overrides ReadOnly Property RecType As Type
            Get
                Return GetType(TextStyleTableRecord)
            End Get
        End Property
    End Class

    Public NotInheritable Class TextStyleTableRecord
        Inherits SymbolTableRecord

        Friend StyFnt As String = ""
        Friend StyBig As String = ""
        Friend StySiz As Double
        Friend StyXsc As Double = 1
        Friend StyShp As Boolean

        Public Sub New()
        End Sub

        ''' <summary>True for a record that holds a shape file rather than a text style.</summary>
        Public ReadOnly Property IsShapeFile As Boolean
            Get
                Return StyShp
            End Get
        End Property
    End Class

    Public NotInheritable Class RegAppTable
        Inherits SymbolTable

        Friend Overrides ReadOnly Property RecType As Type
            Get
                Return GetType(RegAppTableRecord)
            End Get
        End Property
    End Class

    Public NotInheritable Class RegAppTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A view (centre, size, direction), as the editor gets and sets the current one.</summary>
    Public NotInheritable Class ViewTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub

        Public Property CenterPoint As Point2d
        Public Property Height As Double = 1
        Public Property Width As Double = 1
    End Class

    ''' <summary>
    ''' Symbol names: validation, repair, and the standard names and ids.
    ''' </summary>
    Public NotInheritable Class SymbolUtilityServices
        Private Const BadChr As String = "<>/\"":;?*,=`"

        Private Sub New()
        End Sub

        Private Shared Function IsSymbolNameValid(name As String, allowVerticalBar As Boolean) As Boolean
            If String.IsNullOrEmpty(name) OrElse name.Length > 255 OrElse name.Trim() <> name Then Return False
            If name.Any(Function(c) BadChr.Contains(c) OrElse AscW(c) < 32) Then Return False
            Return allowVerticalBar OrElse Not name.Contains("|")
        End Function

        ''' <summary>Throws eInvalidSymbolTableName for an empty name, one with &lt;&gt;/\":;?*,=` or control characters, or leading/trailing spaces.</summary>
        Public Shared Sub ValidateSymbolName(name As String, allowVerticalBar As Boolean)
            If Not IsSymbolNameValid(name, allowVerticalBar) Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidSymbolTableName)
        End Sub

        Public Shared Function GetBlockModelSpaceId(database As Database) As ObjectId
            Return database.ModSpcId
        End Function

    End Class

    ''' <summary>A dictionary entry: its key (and the object's id, for the stand-in's own use).</summary>
    Public Structure DBDictionaryEntry
        Private ReadOnly EntKey As String
        Private ReadOnly EntVal As ObjectId

        Friend Sub New(key As String, value As ObjectId)
            EntKey = key : EntVal = value
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return EntKey
            End Get
        End Property

        ''' <summary>
        ''' This property is Friend in this stub, so plug-in code cannot read it. In AutoCAD,
        ''' DBDictionaryEntry.Value is public and gives the entry's object id.
        ''' </summary>
        Friend ReadOnly Property Value As ObjectId
            Get
                Return EntVal
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Objects by key, keys compared ignoring case and kept in sorted order; erased objects are left
    ''' out.
    ''' </summary>
    Public Class DBDictionary
        Inherits DBObject
        Implements IEnumerable(Of DBDictionaryEntry)

        Friend EntLst As New List(Of DBDictionaryEntry)

        Public Sub New()
        End Sub

        Private Function IndexOf(Key As String) As Integer
            Return EntLst.FindIndex(Function(e) String.Equals(e.Key, Key, StringComparison.OrdinalIgnoreCase) AndAlso Not e.Value.IsErased)
        End Function

        Public Function Contains(key As String) As Boolean
            Return IndexOf(key) >= 0
        End Function

        Friend Function NameAt(Oid As ObjectId) As String
            For Each DicEnt As DBDictionaryEntry In EntLst
                If DicEnt.Value = Oid AndAlso Not Oid.IsErased Then Return DicEnt.Key
            Next
            Return Nothing
        End Function

        Public Function GetAt(entryName As String) As ObjectId
            Dim EntIdx As Integer = IndexOf(entryName)
            If EntIdx < 0 Then Throw New AcRx.Exception(AcRx.ErrorStatus.KeyNotFound)
            Return EntLst(EntIdx).Value
        End Function

        ''' <summary>Adds the object under the key (making it resident); an object already there is erased.</summary>
        Public Function SetAt(searchKey As String, newValue As DBObject) As ObjectId
            If Stub Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NotInDatabase)
            If String.IsNullOrEmpty(searchKey) OrElse newValue Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
            Touch()
            Dim NewOid As ObjectId = If(newValue.Stub Is Nothing, Stub.Dbs.AddObject(newValue), newValue.ObjectId)
            newValue.OwnId = ObjectId
            Dim OldIdx As Integer = IndexOf(searchKey)
            If OldIdx >= 0 Then
                Dim OldOid As ObjectId = EntLst(OldIdx).Value
                EntLst.RemoveAt(OldIdx)
                If OldOid <> NewOid Then OldOid.Stb.Obj.[Erase]()
            End If
            EntLst.RemoveAll(Function(e) String.Equals(e.Key, searchKey, StringComparison.OrdinalIgnoreCase))
            Dim InsIdx As Integer = EntLst.FindIndex(Function(e) String.Compare(e.Key, searchKey, StringComparison.OrdinalIgnoreCase) > 0)
            EntLst.Insert(If(InsIdx < 0, EntLst.Count, InsIdx), New DBDictionaryEntry(searchKey, NewOid))
            Return NewOid
        End Function

        ''' <summary>Takes the entry out (the object stays, without owner); throws eKeyNotFound.</summary>
        Public Function Remove(key As String) As ObjectId
            Dim EntIdx As Integer = IndexOf(key)
            If EntIdx < 0 Then Throw New AcRx.Exception(AcRx.ErrorStatus.KeyNotFound)
            Touch()
            Dim OldOid As ObjectId = EntLst(EntIdx).Value
            EntLst.RemoveAt(EntIdx)
            Return OldOid
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return EntLst.Where(Function(e) Not e.Value.IsErased).Count()
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of DBDictionaryEntry) Implements IEnumerable(Of DBDictionaryEntry).GetEnumerator
            Return EntLst.Where(Function(e) Not e.Value.IsErased).ToList().GetEnumerator()
        End Function

        Private Function GetEnumObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The plot style name dictionary: a dictionary with a default entry ("Normal").</summary>
    Public Class DictionaryWithDefaultDictionary
        Inherits DBDictionary

        Friend DefOid As ObjectId

        Public Sub New()
        End Sub

    End Class

    ''' <summary>Data of any group codes in a dictionary; Data is copied in and out.</summary>
    Public Class Xrecord
        Inherits DBObject

        Friend DatLst As New List(Of TypedValue)

        Public Sub New()
        End Sub

        ''' <summary>Nothing when the record holds no data.</summary>
        Public Property Data As ResultBuffer
            Get
                If DatLst.Count = 0 Then Return Nothing
                Return New ResultBuffer(DatLst.ToArray())
            End Get
            Set(value As ResultBuffer)
                Dim NewLst As List(Of TypedValue) = If(value Is Nothing, New List(Of TypedValue), value.ValLst.Select(Function(t) DxfVal.Norm(t)).ToList())
                Touch()
                DatLst = NewLst
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The drawing order of a block's entities: it reorders the block's own list (first drawn first).
    ''' </summary>
    Public NotInheritable Class DrawOrderTable
        Inherits DBObject

        Friend Sub New()
        End Sub

        Private Sub MoveIds(ObjIds As ObjectIdCollection, ToBot As Boolean)
            Dim BlkRec As BlockTableRecord = DirectCast(OwnId.Stb.Obj, BlockTableRecord)
            Dim MovIds As List(Of ObjectId) = BlkRec.EntIds.Where(Function(i) ObjIds.Contains(i)).ToList()
            If MovIds.Count < ObjIds.Count Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
            BlkRec.Touch()
            Dim RstIds As List(Of ObjectId) = BlkRec.EntIds.Where(Function(i) Not ObjIds.Contains(i)).ToList()
            ' AutoCAD's draw order table keeps its own sort list and leaves the order in which a
            ' block's entities are enumerated unchanged. This stub instead rewrites EntIds, so
            ' enumerating the block after MoveToBottom gives the moved ids first.
            BlkRec.EntIds = If(ToBot, MovIds.Concat(RstIds), RstIds.Concat(MovIds)).ToList()
        End Sub

        Public Sub MoveToBottom(objectIds As ObjectIdCollection)
            MoveIds(objectIds, True)
        End Sub

    End Class

    Public Class ObjectIdCollection
        Implements IEnumerable(Of ObjectId)

        Private ReadOnly IdsLst As New List(Of ObjectId)

        Public Sub New()
        End Sub

        Public Sub New(values As ObjectId())
            If values IsNot Nothing Then IdsLst.AddRange(values)
        End Sub

        Public Function Add(value As ObjectId) As Integer
            IdsLst.Add(value)
            Return IdsLst.Count - 1
        End Function

        Public Function Contains(value As ObjectId) As Boolean
            Return IdsLst.Contains(value)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return IdsLst.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return IdsLst(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return IdsLst.ToList().GetEnumerator()
        End Function

        Private Function GetEnumObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Autodesk.AutoCAD.DatabaseServices.Filters

    ''' <summary>
    ''' The namespace is imported by the plug-in but none of its filters is used; this marker keeps
    ''' the namespace present.
    ''' </summary>
    Public MustInherit Class Filter
        Inherits DBObject
    End Class

End Namespace
