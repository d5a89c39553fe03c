Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' The object id member, called as SupExtObjectId.X or unqualified.
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' Adds NewOid to OidLst unless the list holds it already.
    ''' </summary>
    Public Sub CheckAdd(OidLst As List(Of ObjectId), NewOid As ObjectId)
        If Not OidLst.Contains(NewOid) Then OidLst.Add(NewOid)
    End Sub

End Module
