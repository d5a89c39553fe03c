' Stand-in for AutoCAD's Autodesk.AutoCAD.Geometry namespace (acdbmgd.dll): points, vectors,
' scales, a coordinate system and 4x4 transformation matrices, computed for real.

Namespace Autodesk.AutoCAD.Geometry

    Public Structure Point2d
        Private ReadOnly PosX, PosY As Double

        Public Sub New(x As Double, y As Double)
            PosX = x : PosY = y
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return PosX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return PosY
            End Get
        End Property

        Public Shared ReadOnly Property Origin As Point2d
            Get
                Return New Point2d(0, 0)
            End Get
        End Property

        Public Function GetDistanceTo(point As Point2d) As Double
            Return Math.Sqrt((point.X - X) ^ 2 + (point.Y - Y) ^ 2)
        End Function

        Public Overloads Function Equals(other As Point2d) As Boolean
            Return X = other.X AndAlso Y = other.Y
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Point2d AndAlso Equals(DirectCast(obj, Point2d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() * 31)
        End Function

        Public Shared Operator =(a As Point2d, b As Point2d) As Boolean
            Return a.Equals(b)
        End Operator

        Public Shared Operator <>(a As Point2d, b As Point2d) As Boolean
            Return Not a.Equals(b)
        End Operator

        Public Overrides Function ToString() As String
            Return "(" & GeoFmt.Num(X) & "," & GeoFmt.Num(Y) & ")"
        End Function
    End Structure

    Public Structure Point3d
        Private ReadOnly PosX, PosY, PosZ As Double

        Public Sub New(x As Double, y As Double, z As Double)
            PosX = x : PosY = y : PosZ = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return PosX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return PosY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return PosZ
            End Get
        End Property

        Public Shared ReadOnly Property Origin As Point3d
            Get
                Return New Point3d(0, 0, 0)
            End Get
        End Property

        Public Function TransformBy(leftSide As Matrix3d) As Point3d
            Return leftSide.Apply(Me)
        End Function

        Public Function DistanceTo(point As Point3d) As Double
            Return (point - Me).Length
        End Function

        Public Function GetVectorTo(point As Point3d) As Vector3d
            Return point - Me
        End Function

        Public Function Add(value As Vector3d) As Point3d
            Return Me + value
        End Function

        Public Function Subtract(value As Vector3d) As Point3d
            Return Me - value
        End Function

        Public Function GetAsVector() As Vector3d
            Return New Vector3d(X, Y, Z)
        End Function

        Public Function IsEqualTo(other As Point3d) As Boolean
            Return DistanceTo(other) <= 0.0000000001
        End Function

        Public Overloads Function Equals(other As Point3d) As Boolean
            Return X = other.X AndAlso Y = other.Y AndAlso Z = other.Z
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Point3d AndAlso Equals(DirectCast(obj, Point3d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() * 31) Xor (Z.GetHashCode() * 17)
        End Function

        Public Shared Operator =(a As Point3d, b As Point3d) As Boolean
            Return a.Equals(b)
        End Operator

        Public Shared Operator <>(a As Point3d, b As Point3d) As Boolean
            Return Not a.Equals(b)
        End Operator

        Public Shared Operator +(a As Point3d, b As Vector3d) As Point3d
            Return New Point3d(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Point3d, b As Vector3d) As Point3d
            Return New Point3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(a As Point3d, b As Point3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator *(m As Matrix3d, p As Point3d) As Point3d
            Return m.Apply(p)
        End Operator

        Public Overrides Function ToString() As String
            Return "(" & GeoFmt.Num(X) & "," & GeoFmt.Num(Y) & "," & GeoFmt.Num(Z) & ")"
        End Function
    End Structure

    Public Structure Vector3d
        Private ReadOnly VecX, VecY, VecZ As Double

        Public Sub New(x As Double, y As Double, z As Double)
            VecX = x : VecY = y : VecZ = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return VecX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return VecY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return VecZ
            End Get
        End Property

        Public Shared ReadOnly Property XAxis As Vector3d
            Get
                Return New Vector3d(1, 0, 0)
            End Get
        End Property

        Public Shared ReadOnly Property YAxis As Vector3d
            Get
                Return New Vector3d(0, 1, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ZAxis As Vector3d
            Get
                Return New Vector3d(0, 0, 1)
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y + Z * Z)
            End Get
        End Property

        Public Function GetNormal() As Vector3d
            Dim VecLen As Double = Length
            If VecLen = 0 Then Return Me
            Return New Vector3d(X / VecLen, Y / VecLen, Z / VecLen)
        End Function

        Public Function DotProduct(v As Vector3d) As Double
            Return X * v.X + Y * v.Y + Z * v.Z
        End Function

        Public Function CrossProduct(v As Vector3d) As Vector3d
            Return New Vector3d(Y * v.Z - Z * v.Y, Z * v.X - X * v.Z, X * v.Y - Y * v.X)
        End Function

        Public Function Negate() As Vector3d
            Return New Vector3d(-X, -Y, -Z)
        End Function

        Public Function MultiplyBy(value As Double) As Vector3d
            Return New Vector3d(X * value, Y * value, Z * value)
        End Function

        Public Function TransformBy(leftSide As Matrix3d) As Vector3d
            Return leftSide.ApplyVec(Me)
        End Function

        ''' <summary>Angle in radians between the two vectors, 0 to pi.</summary>
        Public Function GetAngleTo(v As Vector3d) As Double
            Dim LenPrd As Double = Length * v.Length
            If LenPrd = 0 Then Return 0
            Return Math.Acos(Math.Max(-1, Math.Min(1, DotProduct(v) / LenPrd)))
        End Function

        Public Overloads Function Equals(other As Vector3d) As Boolean
            Return X = other.X AndAlso Y = other.Y AndAlso Z = other.Z
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Vector3d AndAlso Equals(DirectCast(obj, Vector3d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() * 31) Xor (Z.GetHashCode() * 17)
        End Function

        Public Shared Operator =(a As Vector3d, b As Vector3d) As Boolean
            Return a.Equals(b)
        End Operator

        Public Shared Operator <>(a As Vector3d, b As Vector3d) As Boolean
            Return Not a.Equals(b)
        End Operator

        Public Shared Operator +(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(a As Vector3d) As Vector3d
            Return a.Negate()
        End Operator

        Public Shared Operator *(a As Vector3d, s As Double) As Vector3d
            Return a.MultiplyBy(s)
        End Operator

        Public Shared Operator *(s As Double, a As Vector3d) As Vector3d
            Return a.MultiplyBy(s)
        End Operator

        Public Shared Operator /(a As Vector3d, s As Double) As Vector3d
            Return a.MultiplyBy(1 / s)
        End Operator

        Public Overrides Function ToString() As String
            Return "(" & GeoFmt.Num(X) & "," & GeoFmt.Num(Y) & "," & GeoFmt.Num(Z) & ")"
        End Function
    End Structure

    ''' <summary>
    ''' Scale factors of a block reference.
    ''' </summary>
    Public Structure Scale3d
        Private ReadOnly SclX, SclY, SclZ As Double

        Public Sub New(factor As Double)
            SclX = factor : SclY = factor : SclZ = factor
        End Sub

        Public Sub New(x As Double, y As Double, z As Double)
            SclX = x : SclY = y : SclZ = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return SclX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return SclY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return SclZ
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "(" & GeoFmt.Num(X) & "," & GeoFmt.Num(Y) & "," & GeoFmt.Num(Z) & ")"
        End Function
    End Structure

    ''' <summary>
    ''' Origin and the two in-plane axes; a raster image's axes are its full width and height.
    ''' </summary>
    Public Structure CoordinateSystem3d
        Private ReadOnly CsyOrg As Point3d
        Private ReadOnly CsyXax, CsyYax As Vector3d

        Public Sub New(origin As Point3d, xAxis As Vector3d, yAxis As Vector3d)
            CsyOrg = origin : CsyXax = xAxis : CsyYax = yAxis
        End Sub

        Public ReadOnly Property Origin As Point3d
            Get
                Return CsyOrg
            End Get
        End Property

        Public ReadOnly Property Xaxis As Vector3d
            Get
                Return CsyXax
            End Get
        End Property

        Public ReadOnly Property Yaxis As Vector3d
            Get
                Return CsyYax
            End Get
        End Property

        Public ReadOnly Property Zaxis As Vector3d
            Get
                Return CsyXax.CrossProduct(CsyYax).GetNormal()
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' A 4x4 affine matrix, row-major, applied to column vectors (p' = M p). A default (zeroed)
    ''' value acts as the identity.
    ''' </summary>
    Public Structure Matrix3d
        Private ReadOnly MtxVal As Double()

        ''' <summary>
        ''' Only code in this assembly can build a matrix from sixteen values, whereas AutoCAD's
        ''' Matrix3d has a public constructor that takes a double array. The array is stored as
        ''' given, not copied, so later writes to it change the matrix.
        ''' </summary>
        Friend Sub New(Vals As Double())
            MtxVal = Vals
        End Sub

        ''' <summary>
        ''' Element access is Friend in this stub, while AutoCAD exposes the row-and-column indexer
        ''' publicly.
        ''' </summary>
        Friend ReadOnly Property Item(Row As Integer, Col As Integer) As Double
            Get
                ' Only this stub reads a zeroed matrix as identity; in AutoCAD a default Matrix3d
                ' is the all-zero matrix.
                If MtxVal Is Nothing Then Return If(Row = Col, 1.0, 0.0)
                Return MtxVal(Row * 4 + Col)
            End Get
        End Property

        Public Shared ReadOnly Property Identity As Matrix3d
            Get
                Return New Matrix3d(New Double() {1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1})
            End Get
        End Property

        Public Shared Function Scaling(scaleAll As Double, center As Point3d) As Matrix3d
            Return Displacement(center.GetAsVector()) * Friend3d.Diag(scaleAll, scaleAll, scaleAll) * Displacement(center.GetAsVector().Negate())
        End Function

        Public Shared Function Displacement(vector As Vector3d) As Matrix3d
            Return New Matrix3d(New Double() {1, 0, 0, vector.X, 0, 1, 0, vector.Y, 0, 0, 1, vector.Z, 0, 0, 0, 1})
        End Function

        ''' <summary>Rotation by angle (radians, counter-clockwise) about axis through center.</summary>
        Public Shared Function Rotation(angle As Double, axis As Vector3d, center As Point3d) As Matrix3d
            Dim AxsNrm As Vector3d = axis.GetNormal(),
                CosVal As Double = Math.Cos(angle), SinVal As Double = Math.Sin(angle), OneCos As Double = 1 - CosVal,
                AxX As Double = AxsNrm.X, AxY As Double = AxsNrm.Y, AxZ As Double = AxsNrm.Z
            Dim RotMtx As New Matrix3d(New Double() {
                CosVal + AxX * AxX * OneCos, AxX * AxY * OneCos - AxZ * SinVal, AxX * AxZ * OneCos + AxY * SinVal, 0,
                AxY * AxX * OneCos + AxZ * SinVal, CosVal + AxY * AxY * OneCos, AxY * AxZ * OneCos - AxX * SinVal, 0,
                AxZ * AxX * OneCos - AxY * SinVal, AxZ * AxY * OneCos + AxX * SinVal, CosVal + AxZ * AxZ * OneCos, 0,
                0, 0, 0, 1})
            Return Displacement(center.GetAsVector()) * RotMtx * Displacement(center.GetAsVector().Negate())
        End Function

        Public Shared Operator *(a As Matrix3d, b As Matrix3d) As Matrix3d
            Dim NewVal(15) As Double
            For RowIdx As Integer = 0 To 3
                For ColIdx As Integer = 0 To 3
                    Dim SumVal As Double = 0
                    For InrIdx As Integer = 0 To 3
                        SumVal += a.Item(RowIdx, InrIdx) * b.Item(InrIdx, ColIdx)
                    Next
                    NewVal(RowIdx * 4 + ColIdx) = SumVal
                Next
            Next
            Return New Matrix3d(NewVal)
        End Operator

        Friend Function Apply(Pnt As Point3d) As Point3d
            Return New Point3d(Item(0, 0) * Pnt.X + Item(0, 1) * Pnt.Y + Item(0, 2) * Pnt.Z + Item(0, 3),
                               Item(1, 0) * Pnt.X + Item(1, 1) * Pnt.Y + Item(1, 2) * Pnt.Z + Item(1, 3),
                               Item(2, 0) * Pnt.X + Item(2, 1) * Pnt.Y + Item(2, 2) * Pnt.Z + Item(2, 3))
        End Function

        Friend Function ApplyVec(Vec As Vector3d) As Vector3d
            Return New Vector3d(Item(0, 0) * Vec.X + Item(0, 1) * Vec.Y + Item(0, 2) * Vec.Z,
                                Item(1, 0) * Vec.X + Item(1, 1) * Vec.Y + Item(1, 2) * Vec.Z,
                                Item(2, 0) * Vec.X + Item(2, 1) * Vec.Y + Item(2, 2) * Vec.Z)
        End Function

        ''' <summary>Length factor of the matrix (its X axis length), for radii, heights, widths.</summary>
        Friend ReadOnly Property ScaleOf As Double
            Get
                Return ApplyVec(Vector3d.XAxis).Length
            End Get
        End Property

        ''' <summary>Angle that the matrix turns the X axis by, in the XY plane.</summary>
        Friend ReadOnly Property AngleOf As Double
            Get
                Dim XaxVec As Vector3d = ApplyVec(Vector3d.XAxis)
                Return Math.Atan2(XaxVec.Y, XaxVec.X)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim TxtLst As New List(Of String), CpyMtx As Matrix3d = Me
            For RowIdx As Integer = 0 To 3
                Dim CurRow As Integer = RowIdx
                TxtLst.Add("(" & String.Join(",", Enumerable.Range(0, 4).Select(Function(c) GeoFmt.Num(CpyMtx.Item(CurRow, c)))) & ")")
            Next
            Return "(" & String.Join(",", TxtLst) & ")"
        End Function
    End Structure

    ''' <summary>
    ''' Matrices that the public API has no factory for.
    ''' </summary>
    Friend Module Friend3d
        Friend Function Diag(SclX As Double, SclY As Double, SclZ As Double) As Matrix3d
            Return New Matrix3d(New Double() {SclX, 0, 0, 0, 0, SclY, 0, 0, 0, 0, SclZ, 0, 0, 0, 0, 1})
        End Function
    End Module

    Friend Module GeoFmt
        Friend Function Num(Val As Double) As String
            Return Val.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Module

End Namespace
