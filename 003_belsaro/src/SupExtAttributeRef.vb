Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' The attribute member, called as SupExtAttributeRef.X or unqualified.
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' Opens the block reference that owns the attribute, in OpnMod.
    ''' </summary>
    Public Function ParentInsert(AttRef As AttributeReference, OpnMod As OpenMode) As BlockReference
        Return DirectCast(AttRef.OwnerId.GetObject(OpnMod), BlockReference)
    End Function

End Module
