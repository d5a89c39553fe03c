' Stand-in for AutoCAD's entities in Autodesk.AutoCAD.DatabaseServices (acdbmgd.dll): lines,
' polylines, circles, texts, attributes, block references, solids, hatches, raster images, 3D
' solids (boxes), with their extents and transformations. Text sizes are estimated (a character
' is 0.6 of the text height wide).

Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Geometry
Imports AcRx = Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    ''' <summary>
    ''' Imitates AutoCAD's drawing entities as managed objects that keep their geometry in fields,
    ''' and each setter calls Touch before it changes a field. Geometry is reduced to point lists,
    ''' with arcs and circles cut into segments, and extents, outlines and areas are worked out from
    ''' those points. Extents and outlines carry a matrix down through block references, which walk
    ''' into their block's entities up to a depth limit, so nested content is measured in world
    ''' coordinates. Positions go through the full matrix, but sizes, widths and angles change only
    ''' by one scale factor and one rotation angle. When an entity joins a database, Adopt swaps ids
    ''' from other databases for records of the same name.
    ''' </summary>
    Public Enum AttachmentPoint
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum

    Public Enum HatchPatternType
        UserDefined = 0
        PreDefined = 1
        CustomDefined = 2
    End Enum

    Public Enum HatchLoopTypes
        [Default] = 0
    End Enum

    ''' <summary>Collects points into a box, remembering whether any came.</summary>
    Friend NotInheritable Class ExtAcc
        Friend Has As Boolean
        Friend Ext As Extents3d

        Friend Sub AddPt(Pnt As Point3d)
            If Has Then
                Ext.AddPoint(Pnt)
            Else
                Ext = New Extents3d(Pnt, Pnt) : Has = True
            End If
        End Sub
    End Class

    Friend Module GeoHlp
        Friend Const ChrWid As Double = 0.6

        ''' <summary>The angle within 0 to 2 pi, as AutoCAD keeps rotations.</summary>
        Friend Function NormAng(AngVal As Double) As Double
            Dim RtnAng As Double = AngVal Mod (2 * Math.PI)
            If RtnAng < 0 Then RtnAng += 2 * Math.PI
            If Math.Abs(RtnAng - 2 * Math.PI) < 0.000000000001 Then RtnAng = 0
            Return RtnAng
        End Function

        ''' <summary>Points of the arc from P1 to P2 with the bulge (tan of a quarter of the angle), P2 excluded.</summary>
        Friend Function ArcPts(P1 As Point2d, P2 As Point2d, BlgVal As Double, SegCnt As Integer) As List(Of Point2d)
            Dim PntLst As New List(Of Point2d) From {P1}
            If BlgVal = 0 Then Return PntLst
            Dim IncAng As Double = 4 * Math.Atan(BlgVal), ChdLen As Double = P1.GetDistanceTo(P2)
            If ChdLen = 0 Then Return PntLst
            Dim RadVal As Double = ChdLen / (2 * Math.Sin(IncAng / 2)),
                MidX As Double = (P1.X + P2.X) / 2, MidY As Double = (P1.Y + P2.Y) / 2,
                SagDst As Double = RadVal * Math.Cos(IncAng / 2),
                NrmX As Double = -(P2.Y - P1.Y) / ChdLen, NrmY As Double = (P2.X - P1.X) / ChdLen,
                CenX As Double = MidX + NrmX * SagDst, CenY As Double = MidY + NrmY * SagDst,
                StaAng As Double = Math.Atan2(P1.Y - CenY, P1.X - CenX)
            For SegIdx As Integer = 1 To SegCnt - 1
                Dim CurAng As Double = StaAng + IncAng * SegIdx / SegCnt
                PntLst.Add(New Point2d(CenX + Math.Abs(RadVal) * Math.Cos(CurAng), CenY + Math.Abs(RadVal) * Math.Sin(CurAng)))
            Next
            Return PntLst
        End Function

        Friend Function Circle2d(CenPnt As Point3d, RadVal As Double, SegCnt As Integer) As List(Of Point3d)
            Return Enumerable.Range(0, SegCnt + 1).Select(Function(i) New Point3d(CenPnt.X + RadVal * Math.Cos(2 * Math.PI * i / SegCnt),
                                                                                     CenPnt.Y + RadVal * Math.Sin(2 * Math.PI * i / SegCnt), CenPnt.Z)).ToList()
        End Function

        ''' <summary>Signed area of a closed ring (counter-clockwise positive).</summary>
        Friend Function RingArea(PntLst As IList(Of Point2d)) As Double
            Dim SumVal As Double = 0
            For PntIdx As Integer = 0 To PntLst.Count - 1
                Dim NxtPnt As Point2d = PntLst((PntIdx + 1) Mod PntLst.Count)
                SumVal += PntLst(PntIdx).X * NxtPnt.Y - NxtPnt.X * PntLst(PntIdx).Y
            Next
            Return SumVal / 2
        End Function

        ''' <summary>Corners of a text box: width along the rotation, height up from the base.</summary>
        Friend Function TextBox(BasPnt As Point3d, RotAng As Double, BoxLft As Double, BoxBot As Double, BoxWid As Double, BoxHgt As Double) As List(Of Point3d)
            Dim CosVal As Double = Math.Cos(RotAng), SinVal As Double = Math.Sin(RotAng), CrnLst As New List(Of Point3d)
            For Each CrnOff As Double() In New Double()() {New Double() {BoxLft, BoxBot}, New Double() {BoxLft + BoxWid, BoxBot}, New Double() {BoxLft + BoxWid, BoxBot + BoxHgt}, New Double() {BoxLft, BoxBot + BoxHgt}}
                CrnLst.Add(New Point3d(BasPnt.X + CrnOff(0) * CosVal - CrnOff(1) * SinVal, BasPnt.Y + CrnOff(0) * SinVal + CrnOff(1) * CosVal, BasPnt.Z))
            Next
            Return CrnLst
        End Function
    End Module

    ''' <summary>
    ''' Layer, color, linetype, lineweight, transparency, hyperlinks, extents and transformation of
    ''' every entity.
    ''' </summary>
    Public MustInherit Class Entity
        Inherits DBObject

        Friend EntLay As ObjectId
        Friend EntClr As Color = Color.FromColorIndex(ColorMethod.ByLayer, 256)
        Friend EntLtp As ObjectId
        Friend EntLwt As LineWeight = LineWeight.ByLayer
        ''' <summary>Hyperlinks as {name, description}.</summary>
        Friend EntLnk As New List(Of String())

        ''' <summary>Points whose box is the entity's extents (and whose line is its outline).</summary>
        Friend MustOverride Function ExtPts() As List(Of Point3d)

        Friend MustOverride Sub TransformGeo(Mtx As Matrix3d)

        Friend Overridable ReadOnly Property OutClosed As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable Sub AddExtents(Mtx As Matrix3d, Acc As ExtAcc, Depth As Integer)
            For Each ExtPnt As Point3d In ExtPts()
                Acc.AddPt(Mtx.Apply(ExtPnt))
            Next
        End Sub

        Friend Overridable Sub Outlines(Mtx As Matrix3d, OutLst As List(Of List(Of Point3d)), Optional Depth As Integer = 0)
            Dim OutPts As List(Of Point3d) = ExtPts().Select(Function(p) Mtx.Apply(p)).ToList()
            If OutPts.Count = 0 Then Return
            If OutClosed Then OutPts.Add(OutPts(0))
            OutLst.Add(OutPts)
        End Sub

        ''' <summary>Ids of another database, or none, are replaced by this database's ones of the same name.</summary>
        Friend Overridable Sub Adopt(Dbs As Database)
            EntLay = OwnIdOf(Dbs, EntLay, Dbs.LayerTable, Dbs.LayZroId)
            EntLtp = OwnIdOf(Dbs, EntLtp, Dbs.LinetypeTable, Dbs.LtpLayId)
        End Sub

        Friend Shared Function OwnIdOf(Dbs As Database, Oid As ObjectId, OwnTbl As SymbolTable, DefOid As ObjectId) As ObjectId
            If Oid.IsNull Then Return DefOid
            If Oid.Database Is Dbs Then Return Oid
            Dim RecNam As String = DirectCast(Oid.Stb.Obj, SymbolTableRecord).Name
            Return If(OwnTbl.Has(RecNam), OwnTbl(RecNam), DefOid)
        End Function

        Friend Function OwnDbs() As Database
            Return If(Database, HostApplicationServices.WorkingDatabase)
        End Function

        Public Property Color As Color
            Get
                Return EntClr
            End Get
            Set(value As Color)
                Touch() : EntClr = If(value, Color.FromColorIndex(ColorMethod.ByLayer, 256))
            End Set
        End Property

        ''' <summary>256 by layer, 0 by block, 1..255.</summary>
        Public Property ColorIndex As Integer
            Get
                Return EntClr.ColorIndex
            End Get
            Set(value As Integer)
                Color = Color.FromColorIndex(ColorMethod.ByAci, CShort(value))
            End Set
        End Property

        Public Property LayerId As ObjectId
            Get
                Return EntLay
            End Get
            Set(value As ObjectId)
                Touch() : EntLay = value
            End Set
        End Property

        ''' <summary>The layer's name; a name that the drawing's layer table lacks is refused.</summary>
        Public Property Layer As String
            Get
                Return If(EntLay.IsNull, "0", DirectCast(EntLay.Stb.Obj, SymbolTableRecord).Name)
            End Get
            Set(value As String)
                Dim LayTbl As LayerTable = OwnDbs().LayerTable
                If Not LayTbl.Has(value) Then Throw New AcRx.Exception(AcRx.ErrorStatus.KeyNotFound)
                LayerId = LayTbl(value)
            End Set
        End Property

        Public Property LinetypeId As ObjectId
            Get
                Return EntLtp
            End Get
            Set(value As ObjectId)
                Touch() : EntLtp = value
            End Set
        End Property

        Public Property LineWeight As LineWeight
            Get
                Return EntLwt
            End Get
            Set(value As LineWeight)
                Touch() : EntLwt = value
            End Set
        End Property

        Public ReadOnly Property Hyperlinks As HyperLinkCollection
            Get
                Return New HyperLinkCollection(Me)
            End Get
        End Property

        ''' <summary>Throws eInvalidExtents for an entity without geometry (an empty block's reference).</summary>
        Public ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim ExtCol As New ExtAcc
                AddExtents(Matrix3d.Identity, ExtCol, 0)
                If Not ExtCol.Has Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidExtents)
                Return ExtCol.Ext
            End Get
        End Property

        ''' <summary>Marks the entity changed (kept for undo; the stand-in has no display to update).</summary>
        Public Sub RecordGraphicsModified(setModified As Boolean)
            Touch()
        End Sub

        Public Sub TransformBy(transform As Matrix3d)
            Touch()
            TransformGeo(transform)
        End Sub

        Public Sub SetDatabaseDefaults()
            SetDatabaseDefaults(OwnDbs())
        End Sub

        ''' <summary>Current layer (0), color, linetype and lineweight by layer, the database's text style.</summary>
        Public Sub SetDatabaseDefaults(database As Database)
            Touch()
            ' Color and lineweight are always set to ByLayer here, whatever the database's current
            ' color and lineweight are. AutoCAD instead takes them from the drawing's CECOLOR and
            ' CELWEIGHT settings.
            EntClr = Color.FromColorIndex(ColorMethod.ByLayer, 256)
            EntLwt = LineWeight.ByLayer
            If database IsNot Nothing Then
                EntLay = database.Clayer
                EntLtp = database.LtpLayId
                StyleDefaults(database)
            End If
        End Sub

        Friend Overridable Sub StyleDefaults(Dbs As Database)
        End Sub
    End Class

    Public NotInheritable Class HyperLink
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Property Name As String = ""
        Public Property Description As String = ""

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A view of an entity's hyperlinks; Add copies the link into the entity.</summary>
    Public NotInheritable Class HyperLinkCollection
        Implements IDisposable

        Private ReadOnly OwnEnt As Entity

        Friend Sub New(Ent As Entity)
            OwnEnt = Ent
        End Sub

        Public Function Add(value As HyperLink) As Integer
            OwnEnt.Touch()
            OwnEnt.EntLnk.Add({If(value.Name, ""), If(value.Description, "")})
            Return OwnEnt.EntLnk.Count - 1
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return OwnEnt.EntLnk.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As HyperLink
            Get
                Dim LnkVal() As String = OwnEnt.EntLnk(index)
                Return New HyperLink With {.Name = LnkVal(0), .Description = LnkVal(1)}
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public MustInherit Class Curve
        Inherits Entity

        Public Overridable ReadOnly Property Area As Double
            Get
                Return 0
            End Get
        End Property
    End Class

    Public NotInheritable Class Line
        Inherits Curve

        Friend LinSta, LinEnd As Point3d

        Public Sub New()
        End Sub

        Public Sub New(pointer1 As Point3d, pointer2 As Point3d)
            LinSta = pointer1 : LinEnd = pointer2
        End Sub

        Public Property StartPoint As Point3d
            Get
                Return LinSta
            End Get
            Set(value As Point3d)
                Touch() : LinSta = value
            End Set
        End Property

        Public Property EndPoint As Point3d
            Get
                Return LinEnd
            End Get
            Set(value As Point3d)
                Touch() : LinEnd = value
            End Set
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return LinSta.DistanceTo(LinEnd)
            End Get
        End Property

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Return New List(Of Point3d) From {LinSta, LinEnd}
        End Function

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            LinSta = Mtx.Apply(LinSta) : LinEnd = Mtx.Apply(LinEnd)
        End Sub
    End Class

    Public NotInheritable Class Circle
        Inherits Curve

        Friend CirCen As Point3d
        Friend CirRad As Double
        Friend CirNrm As Vector3d = Vector3d.ZAxis

        Public Sub New()
        End Sub

        Public Sub New(center As Point3d, normal As Vector3d, radius As Double)
            CirCen = center : CirNrm = normal : CirRad = radius
        End Sub

        Public Property Center As Point3d
            Get
                Return CirCen
            End Get
            Set(value As Point3d)
                Touch() : CirCen = value
            End Set
        End Property

        Public Property Radius As Double
            Get
                Return CirRad
            End Get
            Set(value As Double)
                If value <= 0 Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
                Touch() : CirRad = value
            End Set
        End Property

        Public Property Normal As Vector3d
            Get
                Return CirNrm
            End Get
            Set(value As Vector3d)
                Touch() : CirNrm = value.GetNormal()
            End Set
        End Property

        Public Overrides ReadOnly Property Area As Double
            Get
                Return Math.PI * CirRad * CirRad
            End Get
        End Property

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Return Circle2d(CirCen, CirRad, 72)
        End Function

        ''' <summary>Exact: the transformed centre plus and minus the scaled radius.</summary>
        Friend Overrides Sub AddExtents(Mtx As Matrix3d, Acc As ExtAcc, Depth As Integer)
            Dim NewCen As Point3d = Mtx.Apply(CirCen), NewRad As Double = CirRad * Mtx.ScaleOf
            Acc.AddPt(New Point3d(NewCen.X - NewRad, NewCen.Y - NewRad, NewCen.Z))
            Acc.AddPt(New Point3d(NewCen.X + NewRad, NewCen.Y + NewRad, NewCen.Z))
        End Sub

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            CirCen = Mtx.Apply(CirCen) : CirRad *= Mtx.ScaleOf : CirNrm = Mtx.ApplyVec(CirNrm).GetNormal()
        End Sub
    End Class

    ''' <summary>
    ''' A lightweight polyline: 2D vertices with bulges and widths at an elevation.
    ''' </summary>
    Public NotInheritable Class Polyline
        Inherits Curve

        Friend VtxLst As New List(Of Point2d)
        Friend BlgLst As New List(Of Double)
        Friend SwdLst As New List(Of Double)
        Friend EwdLst As New List(Of Double)
        Friend PlyElv As Double
        Friend PlyCls, PlyGen As Boolean
        Friend PlyNrm As Vector3d = Vector3d.ZAxis

        Public Sub New()
        End Sub

        Public Sub New(vertices As Integer)
        End Sub

        Public Sub AddVertexAt(index As Integer, pt As Point2d, bulge As Double, startWidth As Double, endWidth As Double)
            If index < 0 OrElse index > VtxLst.Count Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidIndex)
            Touch()
            VtxLst.Insert(index, pt) : BlgLst.Insert(index, bulge) : SwdLst.Insert(index, startWidth) : EwdLst.Insert(index, endWidth)
        End Sub

        Public Property Closed As Boolean
            Get
                Return PlyCls
            End Get
            Set(value As Boolean)
                Touch() : PlyCls = value
            End Set
        End Property

        ''' <summary>The width of every segment when all are equal, else 0; setting it sets all.</summary>
        Public Property ConstantWidth As Double
            Get
                If SwdLst.Count = 0 Then Return 0
                Dim FstWid As Double = SwdLst(0)
                Return If(SwdLst.All(Function(w) w = FstWid) AndAlso EwdLst.All(Function(w) w = FstWid), FstWid, 0)
            End Get
            Set(value As Double)
                Touch()
                For VtxIdx As Integer = 0 To SwdLst.Count - 1
                    SwdLst(VtxIdx) = value : EwdLst(VtxIdx) = value
                Next
            End Set
        End Property

        Public Property Elevation As Double
            Get
                Return PlyElv
            End Get
            Set(value As Double)
                Touch() : PlyElv = value
            End Set
        End Property

        Public Property Plinegen As Boolean
            Get
                Return PlyGen
            End Get
            Set(value As Boolean)
                Touch() : PlyGen = value
            End Set
        End Property

        Private ReadOnly Property SegCount As Integer
            Get
                Return If(PlyCls, VtxLst.Count, Math.Max(0, VtxLst.Count - 1))
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Dim SumLen As Double = 0
                For SegIdx As Integer = 0 To SegCount - 1
                    Dim P1 As Point2d = VtxLst(SegIdx), P2 As Point2d = VtxLst((SegIdx + 1) Mod VtxLst.Count),
                        ChdLen As Double = P1.GetDistanceTo(P2), IncAng As Double = 4 * Math.Atan(BlgLst(SegIdx))
                    SumLen += If(BlgLst(SegIdx) = 0 OrElse ChdLen = 0, ChdLen, Math.Abs(ChdLen / (2 * Math.Sin(IncAng / 2)) * IncAng))
                Next
                Return SumLen
            End Get
        End Property

        ''' <summary>The area enclosed when closed from the last vertex to the first, arcs included.</summary>
        Public Overrides ReadOnly Property Area As Double
            Get
                If VtxLst.Count < 2 Then Return 0
                Dim SumVal As Double = RingArea(VtxLst)
                For SegIdx As Integer = 0 To VtxLst.Count - 1
                    Dim BlgVal As Double = BlgLst(SegIdx)
                    If BlgVal = 0 OrElse (Not PlyCls AndAlso SegIdx = VtxLst.Count - 1) Then Continue For
                    Dim ChdLen As Double = VtxLst(SegIdx).GetDistanceTo(VtxLst((SegIdx + 1) Mod VtxLst.Count)),
                        IncAng As Double = 4 * Math.Atan(BlgVal), RadVal As Double = ChdLen / (2 * Math.Sin(IncAng / 2))
                    SumVal += RadVal * RadVal / 2 * (IncAng - Math.Sin(IncAng))
                Next
                Return Math.Abs(SumVal)
            End Get
        End Property

        ''' <summary>The vertices with arcs cut into 16 pieces, in 2D.</summary>
        Friend Function Flat() As List(Of Point2d)
            Dim PntLst As New List(Of Point2d)
            For VtxIdx As Integer = 0 To VtxLst.Count - 1
                If VtxIdx < SegCount Then
                    PntLst.AddRange(ArcPts(VtxLst(VtxIdx), VtxLst((VtxIdx + 1) Mod VtxLst.Count), BlgLst(VtxIdx), 16))
                Else
                    PntLst.Add(VtxLst(VtxIdx))
                End If
            Next
            Return PntLst
        End Function

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Return Flat().Select(Function(p) New Point3d(p.X, p.Y, PlyElv)).ToList()
        End Function

        Friend Overrides ReadOnly Property OutClosed As Boolean
            Get
                Return PlyCls
            End Get
        End Property

        ''' <summary>The box of the vertices, grown by half the widest segment.</summary>
        Friend Overrides Sub AddExtents(Mtx As Matrix3d, Acc As ExtAcc, Depth As Integer)
            Dim HlfWid As Double = If(SwdLst.Count = 0, 0, Math.Max(SwdLst.Max(), EwdLst.Max())) / 2 * Mtx.ScaleOf
            For Each ExtPnt As Point3d In ExtPts()
                Dim NewPnt As Point3d = Mtx.Apply(ExtPnt)
                Acc.AddPt(New Point3d(NewPnt.X - HlfWid, NewPnt.Y - HlfWid, NewPnt.Z))
                Acc.AddPt(New Point3d(NewPnt.X + HlfWid, NewPnt.Y + HlfWid, NewPnt.Z))
            Next
        End Sub

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            Dim SclVal As Double = Mtx.ScaleOf, NewElv As Double = PlyElv
            Dim XaxVec As Vector3d = Mtx.ApplyVec(Vector3d.XAxis), YaxVec As Vector3d = Mtx.ApplyVec(Vector3d.YAxis),
                MirFlg As Boolean = XaxVec.X * YaxVec.Y - XaxVec.Y * YaxVec.X < 0
            For VtxIdx As Integer = 0 To VtxLst.Count - 1
                Dim NewPnt As Point3d = Mtx.Apply(New Point3d(VtxLst(VtxIdx).X, VtxLst(VtxIdx).Y, PlyElv))
                VtxLst(VtxIdx) = New Point2d(NewPnt.X, NewPnt.Y)
                NewElv = NewPnt.Z
                SwdLst(VtxIdx) *= SclVal : EwdLst(VtxIdx) *= SclVal
                If MirFlg Then BlgLst(VtxIdx) = -BlgLst(VtxIdx)
            Next
            PlyElv = NewElv
        End Sub
    End Class

    Public Class DBText
        Inherits Entity

        Friend TxtPos, TxtAln As Point3d
        Friend TxtHgt As Double = 2.5
        Friend TxtStr As String = ""
        Friend TxtRot As Double
        Friend TxtWfc As Double = 1
        Friend TxtSty As ObjectId

        Public Sub New()
        End Sub

        Public Property TextString As String
            Get
                Return TxtStr
            End Get
            Set(value As String)
                Touch() : TxtStr = If(value, "")
            End Set
        End Property

        Friend Overrides Sub StyleDefaults(Dbs As Database)
            TxtSty = Dbs.StyStdId
        End Sub

        Friend Overrides Sub Adopt(Dbs As Database)
            MyBase.Adopt(Dbs)
            TxtSty = OwnIdOf(Dbs, TxtSty, Dbs.TextStyleTable, Dbs.StyStdId)
        End Sub

        Friend Overrides Function ExtPts() As List(Of Point3d)
            If TxtStr = "" Then Return New List(Of Point3d)
            Return TextBox(TxtPos, TxtRot, 0, 0, TxtStr.Length * TxtHgt * ChrWid * TxtWfc, TxtHgt)
        End Function

        Friend Overrides ReadOnly Property OutClosed As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            TxtPos = Mtx.Apply(TxtPos) : TxtAln = Mtx.Apply(TxtAln) : TxtHgt *= Mtx.ScaleOf : TxtRot = NormAng(TxtRot + Mtx.AngleOf)
        End Sub
    End Class

    Public NotInheritable Class AttributeDefinition
        Inherits DBText

        Friend AtdTag As String = ""
        Friend AtdPmt As String = ""
        Friend AtdCon, AtdInv As Boolean

        Public Sub New()
        End Sub

        Public Property Tag As String
            Get
                Return AtdTag
            End Get
            Set(value As String)
                Touch() : AtdTag = If(value, "")
            End Set
        End Property

        Public Property Constant As Boolean
            Get
                Return AtdCon
            End Get
            Set(value As Boolean)
                Touch() : AtdCon = value
            End Set
        End Property

    End Class

    Public NotInheritable Class AttributeReference
        Inherits DBText

        Friend AtrTag As String = ""
        Friend AtrInv As Boolean

        Public Sub New()
        End Sub

        Public Property Tag As String
            Get
                Return AtrTag
            End Get
            Set(value As String)
                Touch() : AtrTag = If(value, "")
            End Set
        End Property

        ''' <summary>Takes tag, text, style, layer and look from the definition, placed by the block's transform.</summary>
        Public Sub SetAttributeFromBlock(attDef As AttributeDefinition, blockTransform As Matrix3d)
            Touch()
            AtrTag = attDef.AtdTag : AtrInv = attDef.AtdInv
            TxtStr = attDef.TxtStr : TxtSty = attDef.TxtSty : TxtWfc = attDef.TxtWfc
            TxtPos = blockTransform.Apply(attDef.TxtPos) : TxtAln = blockTransform.Apply(attDef.TxtAln)
            TxtHgt = attDef.TxtHgt * blockTransform.ScaleOf : TxtRot = NormAng(attDef.TxtRot + blockTransform.AngleOf)
            EntLay = attDef.EntLay : EntClr = attDef.EntClr : EntLtp = attDef.EntLtp : EntLwt = attDef.EntLwt
        End Sub

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Return If(AtrInv, New List(Of Point3d), MyBase.ExtPts())
        End Function
    End Class

    ''' <summary>
    ''' Multiline text: Contents with inline codes (\P new paragraph, \f...; font, {...} groups),
    ''' Text the plain text.
    ''' </summary>
    Public NotInheritable Class MText
        Inherits Entity

        Friend MtxLoc As Point3d
        Friend MtxCon As String = ""
        Friend MtxHgt As Double = 2.5
        Friend MtxWid, MtxRot As Double
        Friend MtxAtt As AttachmentPoint = AttachmentPoint.TopLeft
        Friend MtxSty As ObjectId

        Public Sub New()
        End Sub

        Public Property Location As Point3d
            Get
                Return MtxLoc
            End Get
            Set(value As Point3d)
                Touch() : MtxLoc = value
            End Set
        End Property

        Public Property Contents As String
            Get
                Return MtxCon
            End Get
            Set(value As String)
                Touch() : MtxCon = If(value, "")
            End Set
        End Property

        ''' <summary>The contents without format codes, paragraphs separated by CR LF.</summary>
        Public ReadOnly Property Text As String
            Get
                Return MtxCodes.Plain(MtxCon)
            End Get
        End Property

        ''' <summary>
        ''' Only plain characters, paragraph breaks and tabs come through this conversion, and
        ''' fonts, bold, colours and other RTF formatting are dropped. AutoCAD instead turns RTF
        ''' formatting into MText format codes.
        ''' </summary>
        Public Sub SetContentsRtf(rtfString As String)
            Contents = MtxCodes.FromRtf(rtfString)
        End Sub

        Public Property TextHeight As Double
            Get
                Return MtxHgt
            End Get
            Set(value As Double)
                Touch() : MtxHgt = value
            End Set
        End Property

        ''' <summary>The column width; 0 lets lines run to their length.</summary>
        Public Property Width As Double
            Get
                Return MtxWid
            End Get
            Set(value As Double)
                Touch() : MtxWid = value
            End Set
        End Property

        Public Property Rotation As Double
            Get
                Return MtxRot
            End Get
            Set(value As Double)
                Touch() : MtxRot = value
            End Set
        End Property

        Public Property Attachment As AttachmentPoint
            Get
                Return MtxAtt
            End Get
            Set(value As AttachmentPoint)
                Touch() : MtxAtt = value
            End Set
        End Property

        Public Property TextStyleId As ObjectId
            Get
                Return MtxSty
            End Get
            Set(value As ObjectId)
                Touch() : MtxSty = value
            End Set
        End Property

        Friend Overrides Sub StyleDefaults(Dbs As Database)
            MtxSty = Dbs.StyStdId
        End Sub

        Friend Overrides Sub Adopt(Dbs As Database)
            MyBase.Adopt(Dbs)
            MtxSty = OwnIdOf(Dbs, MtxSty, Dbs.TextStyleTable, Dbs.StyStdId)
        End Sub

        ''' <summary>Estimated size {width, height}: lines wrapped at Width, 1.667 times the height apart.</summary>
        Private Function BoxSize() As Double()
            Dim LinCnt As Integer = 0, MaxLen As Double = 0
            For Each ParTxt As String In Text.Split({vbCrLf}, StringSplitOptions.None)
                Dim ParLen As Double = ParTxt.Length * MtxHgt * ChrWid
                If MtxWid > 0 AndAlso ParLen > MtxWid Then
                    LinCnt += CInt(Math.Ceiling(ParLen / MtxWid)) : MaxLen = MtxWid
                Else
                    LinCnt += 1 : MaxLen = Math.Max(MaxLen, ParLen)
                End If
            Next
            Return {MaxLen, MtxHgt * (1 + 1.667 * (LinCnt - 1))}
        End Function

        Friend Overrides Function ExtPts() As List(Of Point3d)
            If Text.Trim() = "" Then Return New List(Of Point3d)
            Dim BoxDim() As Double = BoxSize(), AttIdx As Integer = CInt(MtxAtt) - 1
            If AttIdx < 0 OrElse AttIdx > 8 Then AttIdx = 0
            Dim BoxLft As Double = -BoxDim(0) * (AttIdx Mod 3) / 2, BoxBot As Double = -BoxDim(1) * (2 - AttIdx \ 3) / 2
            Return TextBox(MtxLoc, MtxRot, BoxLft, BoxBot, BoxDim(0), BoxDim(1))
        End Function

        Friend Overrides ReadOnly Property OutClosed As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            Dim SclVal As Double = Mtx.ScaleOf
            MtxLoc = Mtx.Apply(MtxLoc) : MtxHgt *= SclVal : MtxWid *= SclVal : MtxRot = NormAng(MtxRot + Mtx.AngleOf)
        End Sub
    End Class

    ''' <summary>MText codes to plain text, and RTF to MText contents.</summary>
    Friend Module MtxCodes
        Friend Function Plain(ConStr As String) As String
            Dim OutTxt As New Text.StringBuilder, ChrIdx As Integer = 0
            Do While ChrIdx < ConStr.Length
                Dim CurChr As Char = ConStr(ChrIdx)
                If CurChr = "{"c OrElse CurChr = "}"c Then
                    ChrIdx += 1
                ElseIf CurChr = "\"c AndAlso ChrIdx + 1 < ConStr.Length Then
                    Dim CodChr As Char = ConStr(ChrIdx + 1)
                    Select Case CodChr
                        Case "P"c, "X"c : OutTxt.Append(vbCrLf) : ChrIdx += 2
                        Case "~"c : OutTxt.Append(" "c) : ChrIdx += 2
                        Case "\"c, "{"c, "}"c : OutTxt.Append(CodChr) : ChrIdx += 2
                        Case "S"c
                            Dim EndPos As Integer = ConStr.IndexOf(";"c, ChrIdx)
                            If EndPos < 0 Then EndPos = ConStr.Length
                            OutTxt.Append(ConStr.Substring(ChrIdx + 2, EndPos - ChrIdx - 2).Replace("^", "/").Replace("#", "/"))
                            ChrIdx = EndPos + 1
                        Case "L"c, "l"c, "O"c, "o"c, "K"c, "k"c, "N"c : ChrIdx += 2
                        Case "U"c
                            If ChrIdx + 6 < ConStr.Length AndAlso ConStr(ChrIdx + 2) = "+"c Then
                                OutTxt.Append(ChrW(Convert.ToInt32(ConStr.Substring(ChrIdx + 3, 4), 16))) : ChrIdx += 7
                            Else
                                ChrIdx += 2
                            End If
                        Case Else
                            ' \f..; \H..; \W..; \Q..; \T..; \A..; \C..; \c..; \p..; and the like
                            Dim EndPos As Integer = ConStr.IndexOf(";"c, ChrIdx)
                            ChrIdx = If(EndPos < 0, ConStr.Length, EndPos + 1)
                    End Select
                Else
                    OutTxt.Append(CurChr) : ChrIdx += 1
                End If
            Loop
            Return OutTxt.ToString()
        End Function

        ''' <summary>The text of an RTF document as MText contents: \par becomes \P.</summary>
        Friend Function FromRtf(RtfTxt As String) As String
            Dim OutTxt As New Text.StringBuilder, ChrIdx As Integer = 0, GrpDep As Integer = 0, SkpDep As Integer = -1
            RtfTxt = If(RtfTxt, "")
            Do While ChrIdx < RtfTxt.Length
                Dim CurChr As Char = RtfTxt(ChrIdx)
                Select Case CurChr
                    Case "{"c
                        GrpDep += 1 : ChrIdx += 1
                    Case "}"c
                        If GrpDep = SkpDep Then SkpDep = -1
                        GrpDep -= 1 : ChrIdx += 1
                    Case "\"c
                        Dim NxtChr As Char = If(ChrIdx + 1 < RtfTxt.Length, RtfTxt(ChrIdx + 1), " "c)
                        If NxtChr = "\"c OrElse NxtChr = "{"c OrElse NxtChr = "}"c Then
                            If SkpDep < 0 Then OutTxt.Append("\"c).Append(NxtChr)
                            ChrIdx += 2
                        ElseIf NxtChr = "'"c Then
                            If SkpDep < 0 Then OutTxt.Append(ChrW(Convert.ToInt32(RtfTxt.Substring(ChrIdx + 2, 2), 16)))
                            ChrIdx += 4
                        ElseIf NxtChr = "*"c Then
                            If SkpDep < 0 Then SkpDep = GrpDep
                            ChrIdx += 2
                        Else
                            Dim WrdEnd As Integer = ChrIdx + 1
                            Do While WrdEnd < RtfTxt.Length AndAlso Char.IsLetter(RtfTxt(WrdEnd))
                                WrdEnd += 1
                            Loop
                            Dim CtlWrd As String = RtfTxt.Substring(ChrIdx + 1, WrdEnd - ChrIdx - 1)
                            Do While WrdEnd < RtfTxt.Length AndAlso (Char.IsDigit(RtfTxt(WrdEnd)) OrElse RtfTxt(WrdEnd) = "-"c)
                                WrdEnd += 1
                            Loop
                            If WrdEnd < RtfTxt.Length AndAlso RtfTxt(WrdEnd) = " "c Then WrdEnd += 1
                            If SkpDep < 0 Then
                                Select Case CtlWrd
                                    Case "par", "line" : OutTxt.Append("\P")
                                    Case "tab" : OutTxt.Append(vbTab)
                                    Case "fonttbl", "colortbl", "stylesheet", "info", "pict" : SkpDep = GrpDep
                                End Select
                            End If
                            ChrIdx = WrdEnd
                        End If
                    Case vbCr.Chars(0), vbLf.Chars(0)
                        ChrIdx += 1
                    Case Else
                        If SkpDep < 0 Then OutTxt.Append(CurChr)
                        ChrIdx += 1
                End Select
            Loop
            Dim ResTxt As String = OutTxt.ToString()
            Do While ResTxt.EndsWith("\P")
                ResTxt = ResTxt.Substring(0, ResTxt.Length - 2)
            Loop
            Return ResTxt
        End Function
    End Module

    ''' <summary>A filled 2D solid; its corners go in zig-zag order (1, 2, 4, 3 around).</summary>
    Public NotInheritable Class Solid
        Inherits Entity

        Friend SldPts As New List(Of Point3d) From {Point3d.Origin, Point3d.Origin, Point3d.Origin, Point3d.Origin}

        Public Sub New()
        End Sub

        Public Sub New(pointer1 As Point3d, pointer2 As Point3d, pointer3 As Point3d, pointer4 As Point3d)
            SldPts = New List(Of Point3d) From {pointer1, pointer2, pointer3, pointer4}
        End Sub

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Return New List(Of Point3d) From {SldPts(0), SldPts(1), SldPts(3), SldPts(2)}
        End Function

        Friend Overrides ReadOnly Property OutClosed As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            SldPts = SldPts.Select(Function(p) Mtx.Apply(p)).ToList()
        End Sub
    End Class

    ''' <summary>
    ''' A hatch: a pattern over loops taken from boundary entities (their outlines, at the time the
    ''' loop is appended).
    ''' </summary>
    Public NotInheritable Class Hatch
        Inherits Entity

        Friend PatTyp As HatchPatternType = HatchPatternType.PreDefined
        Friend PatNam As String = "SOLID"
        Friend PatAng As Double
        Friend PatScl As Double = 1
        Friend PatDbl, HtcAsc As Boolean
        Friend HtcElv As Double
        Friend LopLst As New List(Of List(Of Point2d))

        Public Sub New()
        End Sub

        Public Sub SetHatchPattern(patType As HatchPatternType, patName As String)
            Touch() : PatTyp = patType : PatNam = If(patName, "")
        End Sub

        Public Property PatternAngle As Double
            Get
                Return PatAng
            End Get
            Set(value As Double)
                Touch() : PatAng = value
            End Set
        End Property

        Public Property PatternScale As Double
            Get
                Return PatScl
            End Get
            Set(value As Double)
                If value <= 0 Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
                Touch() : PatScl = value
            End Set
        End Property

        Public Property PatternDouble As Boolean
            Get
                Return PatDbl
            End Get
            Set(value As Boolean)
                Touch() : PatDbl = value
            End Set
        End Property

        Public Property Associative As Boolean
            Get
                Return HtcAsc
            End Get
            Set(value As Boolean)
                Touch() : HtcAsc = value
            End Set
        End Property

        ''' <summary>One loop from the outlines of the (resident) boundary entities.</summary>
        Public Sub AppendLoop(loopType As HatchLoopTypes, dbObjIds As ObjectIdCollection)
            Dim LopPts As New List(Of Point2d)
            ' loopType is ignored, and each boundary is kept only as flattened 2D points: polyline
            ' arcs are cut into 16 pieces and other entities give their extent points. Nothing
            ' ties the loop to its boundary entities, even when Associative is set. AutoCAD keeps
            ' the loop type and the boundary's lines and arcs, and an associative hatch stays
            ' linked to its boundary objects.
            For Each BndOid As ObjectId In dbObjIds
                If BndOid.IsNull OrElse BndOid.IsErased Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
                Dim BndEnt As Entity = TryCast(BndOid.Stb.Obj, Entity)
                If BndEnt Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.WrongObjectType)
                Dim BndPly As Polyline = TryCast(BndEnt, Polyline)
                If BndPly IsNot Nothing Then
                    LopPts.AddRange(BndPly.Flat())
                    HtcElv = BndPly.PlyElv
                Else
                    LopPts.AddRange(BndEnt.ExtPts().Select(Function(p) New Point2d(p.X, p.Y)))
                End If
            Next
            If LopPts.Count < 3 Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
            Touch()
            LopLst.Add(LopPts)
        End Sub

        Public Sub EvaluateHatch(underEstimateNumLines As Boolean)
            ' Only checks that at least one loop exists, and underEstimateNumLines is ignored. No
            ' pattern lines are computed, whereas AutoCAD's EvaluateHatch generates the hatch
            ' pattern geometry.
            If LopLst.Count = 0 Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
        End Sub

        ''' <summary>The first loop's area less the others' (islands).</summary>
        Public ReadOnly Property Area As Double
            Get
                If LopLst.Count = 0 Then Return 0
                Return Math.Max(0, Math.Abs(RingArea(LopLst(0))) - LopLst.Skip(1).Sum(Function(l) Math.Abs(RingArea(l))))
            End Get
        End Property

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Return LopLst.SelectMany(Function(l) l).Select(Function(p) New Point3d(p.X, p.Y, HtcElv)).ToList()
        End Function

        Friend Overrides Sub Outlines(Mtx As Matrix3d, OutLst As List(Of List(Of Point3d)), Optional Depth As Integer = 0)
            For Each LopPts As List(Of Point2d) In LopLst
                Dim OutPts As List(Of Point3d) = LopPts.Select(Function(p) Mtx.Apply(New Point3d(p.X, p.Y, HtcElv))).ToList()
                OutPts.Add(OutPts(0))
                OutLst.Add(OutPts)
            Next
        End Sub

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            Dim NewElv As Double = HtcElv
            LopLst = LopLst.Select(Function(l) l.Select(Function(p)
                                                              Dim NewPnt As Point3d = Mtx.Apply(New Point3d(p.X, p.Y, HtcElv))
                                                              NewElv = NewPnt.Z
                                                              Return New Point2d(NewPnt.X, NewPnt.Y)
                                                          End Function).ToList()).ToList()
            HtcElv = NewElv : PatScl *= Mtx.ScaleOf : PatAng = NormAng(PatAng + Mtx.AngleOf)
        End Sub
    End Class

    ''' <summary>A raster image: a definition shown in the parallelogram of Orientation.</summary>
    Public NotInheritable Class RasterImage
        Inherits Entity

        Friend ImgDef As ObjectId
        Friend ImgOrn As New CoordinateSystem3d(Point3d.Origin, Vector3d.XAxis, Vector3d.YAxis)

        Public Sub New()
        End Sub

        Public Property ImageDefId As ObjectId
            Get
                Return ImgDef
            End Get
            Set(value As ObjectId)
                Touch() : ImgDef = value
            End Set
        End Property

        ''' <summary>Origin (lower left) and the full width and height vectors.</summary>
        Public Property Orientation As CoordinateSystem3d
            Get
                Return ImgOrn
            End Get
            Set(value As CoordinateSystem3d)
                Touch() : ImgOrn = value
            End Set
        End Property

        Public Sub AssociateRasterDef(imageDef As RasterImageDef)
            If imageDef Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
            If imageDef.Stub IsNot Nothing Then ImageDefId = imageDef.ObjectId
        End Sub

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Dim OrgPnt As Point3d = ImgOrn.Origin
            Return New List(Of Point3d) From {OrgPnt, OrgPnt + ImgOrn.Xaxis, OrgPnt + ImgOrn.Xaxis + ImgOrn.Yaxis, OrgPnt + ImgOrn.Yaxis}
        End Function

        Friend Overrides ReadOnly Property OutClosed As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            ImgOrn = New CoordinateSystem3d(Mtx.Apply(ImgOrn.Origin), Mtx.ApplyVec(ImgOrn.Xaxis), Mtx.ApplyVec(ImgOrn.Yaxis))
        End Sub
    End Class

    ''' <summary>
    ''' An image file's definition, kept in the ACAD_IMAGE_DICT dictionary of the named objects.
    ''' </summary>
    Public NotInheritable Class RasterImageDef
        Inherits DBObject

        Friend ImgFil As String = ""
        Friend ImgLod As Boolean

        Public Sub New()
        End Sub

        Public Property SourceFileName As String
            Get
                Return ImgFil
            End Get
            Set(value As String)
                Touch() : ImgFil = If(value, "")
            End Set
        End Property

        ''' <summary>Loads the image file; throws eFileNotFound when it is missing.</summary>
        Public Sub Load()
            If Not IO.File.Exists(ImgFil) Then Throw New AcRx.Exception(AcRx.ErrorStatus.FileNotFound, "eFileNotFound: " & ImgFil)
            Touch() : ImgLod = True
        End Sub

        Public Sub Unload(modifyDatabase As Boolean)
            Touch() : ImgLod = False
        End Sub

        ''' <summary>How many raster images (not erased, in a live block) show this definition.</summary>
        Public Function GetEntityCount(ByRef locked As Boolean) As Integer
            locked = False
            If Stub Is Nothing Then Return 0
            Dim MyOid As ObjectId = ObjectId
            Return Stub.Dbs.AllObjects().OfType(Of RasterImage)().Count(Function(r) r.ImgDef = MyOid AndAlso Not r.OwnId.IsErased)
        End Function

        ''' <summary>The image dictionary's id, Null when the drawing has none.</summary>
        Public Shared Function GetImageDictionary(database As Database) As ObjectId
            Dim NodDic As DBDictionary = database.NamedObjects
            Return If(NodDic.Contains("ACAD_IMAGE_DICT"), NodDic.GetAt("ACAD_IMAGE_DICT"), ObjectId.Null)
        End Function

        Public Shared Function CreateImageDictionary(database As Database) As ObjectId
            Dim OldOid As ObjectId = GetImageDictionary(database)
            If Not OldOid.IsNull Then Return OldOid
            Return database.NamedObjects.SetAt("ACAD_IMAGE_DICT", New DBDictionary)
        End Function
    End Class

    Public Structure Solid3dMassProperties
        Private ReadOnly MasVol As Double
        Private ReadOnly MasCen As Point3d
        Private ReadOnly MasExt As Extents3d
        Private ReadOnly MasMom, MasPrd, MasRad As Vector3d

        Friend Sub New(Vol As Double, Cen As Point3d, Ext As Extents3d, Mom As Vector3d, Prd As Vector3d, Rad As Vector3d)
            MasVol = Vol : MasCen = Cen : MasExt = Ext : MasMom = Mom : MasPrd = Prd : MasRad = Rad
        End Sub

        Public ReadOnly Property Volume As Double
            Get
                Return MasVol
            End Get
        End Property

        Public ReadOnly Property Centroid As Point3d
            Get
                Return MasCen
            End Get
        End Property

        Public ReadOnly Property Extents As Extents3d
            Get
                Return MasExt
            End Get
        End Property

        ''' <summary>Moments of inertia about the world X, Y and Z axes (density 1).</summary>
        Public ReadOnly Property MomentsOfIntertia As Vector3d
            Get
                Return MasMom
            End Get
        End Property

        ''' <summary>Products of inertia XY, YZ, ZX about the world origin (density 1).</summary>
        Public ReadOnly Property ProductsOfIntertia As Vector3d
            Get
                Return MasPrd
            End Get
        End Property

        Public ReadOnly Property RadiiOfGyration As Vector3d
            Get
                Return MasRad
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' A 3D solid; the stand-in's solids are boxes: a corner and three edge vectors.
    ''' </summary>
    Public NotInheritable Class Solid3d
        Inherits Entity

        Friend BoxOrg As Point3d
        Friend BoxEdA, BoxEdB, BoxEdC As Vector3d
        Friend BoxChg As Integer

        Public Sub New()
        End Sub

        Public ReadOnly Property NumChanges As Integer
            Get
                Return BoxChg
            End Get
        End Property

        Public ReadOnly Property Area As Double
            Get
                Return 2 * (BoxEdA.CrossProduct(BoxEdB).Length + BoxEdB.CrossProduct(BoxEdC).Length + BoxEdA.CrossProduct(BoxEdC).Length)
            End Get
        End Property

        Public ReadOnly Property MassProperties As Solid3dMassProperties
            Get
                Dim VolVal As Double = Math.Abs(BoxEdA.DotProduct(BoxEdB.CrossProduct(BoxEdC)))
                Dim CenPnt As Point3d = BoxOrg + (BoxEdA + BoxEdB + BoxEdC) * 0.5
                ' Inertia about the centroid in the box's own axes, turned to world axes, then moved
                ' to the origin (parallel axes).
                Dim EdgLen() As Double = {BoxEdA.Length, BoxEdB.Length, BoxEdC.Length},
                    AxsVec() As Vector3d = {BoxEdA.GetNormal(), BoxEdB.GetNormal(), BoxEdC.GetNormal()},
                    LocMom() As Double = {VolVal * (EdgLen(1) ^ 2 + EdgLen(2) ^ 2) / 12, VolVal * (EdgLen(0) ^ 2 + EdgLen(2) ^ 2) / 12,
                                          VolVal * (EdgLen(0) ^ 2 + EdgLen(1) ^ 2) / 12}
                Dim TnsVal(2, 2) As Double, CenCrd() As Double = {CenPnt.X, CenPnt.Y, CenPnt.Z}
                For RowIdx As Integer = 0 To 2
                    For ColIdx As Integer = 0 To 2
                        Dim SumVal As Double = 0
                        For AxsIdx As Integer = 0 To 2
                            Dim AxsCrd() As Double = {AxsVec(AxsIdx).X, AxsVec(AxsIdx).Y, AxsVec(AxsIdx).Z}
                            SumVal += AxsCrd(RowIdx) * LocMom(AxsIdx) * AxsCrd(ColIdx)
                        Next
                        Dim DltVal As Double = If(RowIdx = ColIdx, CenCrd.Sum(Function(c) c * c), 0)
                        TnsVal(RowIdx, ColIdx) = SumVal + VolVal * (DltVal - CenCrd(RowIdx) * CenCrd(ColIdx))
                    Next
                Next
                Dim MomVec As New Vector3d(TnsVal(0, 0), TnsVal(1, 1), TnsVal(2, 2)),
                    PrdVec As New Vector3d(-TnsVal(0, 1), -TnsVal(1, 2), -TnsVal(2, 0)),
                    RadVec As Vector3d = If(VolVal = 0, New Vector3d(0, 0, 0),
                                            New Vector3d(Math.Sqrt(MomVec.X / VolVal), Math.Sqrt(MomVec.Y / VolVal), Math.Sqrt(MomVec.Z / VolVal)))
                Dim ExtBox As Extents3d = If(VolVal = 0, New Extents3d(BoxOrg, BoxOrg), Extents3d.Around(ExtPts()))
                Return New Solid3dMassProperties(VolVal, CenPnt, ExtBox, MomVec, PrdVec, RadVec)
            End Get
        End Property

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Dim PntLst As New List(Of Point3d)
            If BoxEdA.Length = 0 AndAlso BoxEdB.Length = 0 AndAlso BoxEdC.Length = 0 Then Return PntLst
            For Each FacA As Integer In {0, 1}
                For Each FacB As Integer In {0, 1}
                    For Each FacC As Integer In {0, 1}
                        PntLst.Add(BoxOrg + BoxEdA * FacA + BoxEdB * FacB + BoxEdC * FacC)
                    Next
                Next
            Next
            Return PntLst
        End Function

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            BoxOrg = Mtx.Apply(BoxOrg)
            BoxEdA = Mtx.ApplyVec(BoxEdA) : BoxEdB = Mtx.ApplyVec(BoxEdB) : BoxEdC = Mtx.ApplyVec(BoxEdC)
            BoxChg += 1
        End Sub
    End Class

    ''' <summary>
    ''' A block reference: the block's entities placed by position, scale and rotation, with its own
    ''' attribute references.
    ''' </summary>
    Public Class BlockReference
        Inherits Entity

        Friend BlkId As ObjectId
        Friend InsPos As Point3d
        Friend InsRot As Double
        Friend InsScl As New Scale3d(1)
        Friend InsNrm As Vector3d = Vector3d.ZAxis
        Friend AttIds As New List(Of ObjectId)

        Public Sub New(position As Point3d, blockTableRecord As ObjectId)
            InsPos = position : BlkId = blockTableRecord
        End Sub

        Public ReadOnly Property BlockTableRecord As ObjectId
            Get
                Return BlkId
            End Get
        End Property

        ''' <summary>The name of the block it shows.</summary>
        Public ReadOnly Property Name As String
            Get
                Return If(BlkId.IsNull, "", DirectCast(BlkId.Stb.Obj, SymbolTableRecord).Name)
            End Get
        End Property

        ''' <summary>
        ''' Position has no setter here, unlike AutoCAD, where it can be set directly. Here InsPos
        ''' changes only through TransformBy.
        ''' </summary>
        Public ReadOnly Property Position As Point3d
            Get
                Return InsPos
            End Get
        End Property

        Public Property Rotation As Double
            Get
                Return InsRot
            End Get
            Set(value As Double)
                Touch() : InsRot = value
            End Set
        End Property

        Public Property ScaleFactors As Scale3d
            Get
                Return InsScl
            End Get
            Set(value As Scale3d)
                Touch() : InsScl = value
            End Set
        End Property

        ''' <summary>Block space to world: move the base point to the origin, scale, rotate, move to Position.</summary>
        Public ReadOnly Property BlockTransform As Matrix3d
            Get
                Dim BasPnt As Point3d = If(BlkId.IsNull, Point3d.Origin, DirectCast(BlkId.Stb.Obj, BlockTableRecord).BlkOrg)
                Return Matrix3d.Displacement(InsPos.GetAsVector()) * Matrix3d.Rotation(InsRot, InsNrm, Point3d.Origin) *
                       Friend3d.Diag(InsScl.X, InsScl.Y, InsScl.Z) * Matrix3d.Displacement(BasPnt.GetAsVector().Negate())
            End Get
        End Property

        Public ReadOnly Property AttributeCollection As AttributeCollection
            Get
                Return New AttributeCollection(Me)
            End Get
        End Property

        Private Function ShownEntities(Depth As Integer) As IEnumerable(Of Entity)
            ' A block shown inside itself (which AutoCAD refuses) is cut off after a few levels.
            If BlkId.IsNull OrElse BlkId.IsErased OrElse BlkId = OwnId OrElse Depth > 8 Then Return New Entity() {}
            Return DirectCast(BlkId.Stb.Obj, BlockTableRecord).LiveEntities().Where(
                Function(e) Not (TypeOf e Is AttributeDefinition AndAlso Not DirectCast(e, AttributeDefinition).Constant))
        End Function

        Friend Function Attributes() As IEnumerable(Of AttributeReference)
            Return AttIds.Where(Function(i) Not i.IsErased).Select(Function(i) DirectCast(i.Stb.Obj, AttributeReference))
        End Function

        Friend Overrides Function ExtPts() As List(Of Point3d)
            Dim ExtCol As New ExtAcc
            AddExtents(Matrix3d.Identity, ExtCol, 0)
            Return If(ExtCol.Has, New List(Of Point3d) From {ExtCol.Ext.MinPoint, ExtCol.Ext.MaxPoint}, New List(Of Point3d))
        End Function

        ''' <summary>The block's entities through the block transform, and the attributes.</summary>
        Friend Overrides Sub AddExtents(Mtx As Matrix3d, Acc As ExtAcc, Depth As Integer)
            Dim BlkMtx As Matrix3d = Mtx * BlockTransform
            For Each BlkEnt As Entity In ShownEntities(Depth)
                BlkEnt.AddExtents(BlkMtx, Acc, Depth + 1)
            Next
            For Each AttRef As AttributeReference In Attributes()
                AttRef.AddExtents(Mtx, Acc, Depth + 1)
            Next
        End Sub

        Friend Overrides Sub Outlines(Mtx As Matrix3d, OutLst As List(Of List(Of Point3d)), Optional Depth As Integer = 0)
            Dim BlkMtx As Matrix3d = Mtx * BlockTransform
            For Each BlkEnt As Entity In ShownEntities(Depth)
                BlkEnt.Outlines(BlkMtx, OutLst, Depth + 1)
            Next
            For Each AttRef As AttributeReference In Attributes()
                AttRef.Outlines(Mtx, OutLst, Depth + 1)
            Next
        End Sub

        Friend Overrides Sub TransformGeo(Mtx As Matrix3d)
            ' Only the matrix's scalar scale and rotation angle are applied, and InsNrm is left
            ' unchanged. A mirroring or tilting transform therefore does not give the negative
            ' scale factors or the changed Normal that AutoCAD produces for a block reference.
            Dim SclVal As Double = Mtx.ScaleOf
            InsPos = Mtx.Apply(InsPos) : InsRot = NormAng(InsRot + Mtx.AngleOf)
            InsScl = New Scale3d(InsScl.X * SclVal, InsScl.Y * SclVal, InsScl.Z * SclVal)
            For Each AttRef As AttributeReference In Attributes()
                AttRef.TransformBy(Mtx)
            Next
        End Sub
    End Class

    ''' <summary>The attribute references of a block reference.</summary>
    Public NotInheritable Class AttributeCollection
        Implements IEnumerable(Of ObjectId)

        Private ReadOnly OwnRef As BlockReference

        Friend Sub New(BlkRef As BlockReference)
            OwnRef = BlkRef
        End Sub

        ''' <summary>Adds a new attribute reference to a resident block reference.</summary>
        Public Function AppendAttribute(attribute As AttributeReference) As ObjectId
            If OwnRef.Stub Is Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.NotInDatabase)
            Dim RefDbs As Database = OwnRef.Stub.Dbs
            attribute.Adopt(RefDbs)
            OwnRef.Touch()
            Dim NewOid As ObjectId = RefDbs.AddObject(attribute)
            attribute.OwnId = OwnRef.ObjectId
            OwnRef.AttIds.Add(NewOid)
            Return NewOid
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return OwnRef.AttIds.Where(Function(i) Not i.IsErased).Count()
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return OwnRef.AttIds.Where(Function(i) Not i.IsErased).ToList().GetEnumerator()
        End Function

        Private Function GetEnumObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
