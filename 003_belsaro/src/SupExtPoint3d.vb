Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' The point member, called as SupExtPoint3d.X or unqualified.
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' The point as "x,y,z", each coordinate in NumFmt with a decimal point whatever the culture,
    ''' so that the commas only part the coordinates: "0.00" gives "1.50,2.00,0.00".
    ''' </summary>
    Public Function ToStringXYZ(PrcPnt As Point3d, NumFmt As String) As String
        Dim InvCul As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

        Return PrcPnt.X.ToString(NumFmt, InvCul) & "," & PrcPnt.Y.ToString(NumFmt, InvCul) & "," & PrcPnt.Z.ToString(NumFmt, InvCul)
    End Function

End Module
