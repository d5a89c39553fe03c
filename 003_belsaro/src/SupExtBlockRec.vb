Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' The block record members, called as SupExtBlockRec.X or unqualified (the others stand in
''' AppConsSupp.vb).
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' Inserts BlkDef into SpcRec at InsPnt, scaled by SclFac and turned by RotAng (radians). Each
    ''' attribute definition that is not constant gets its attribute, valued from AttVal by its tag
    ''' where AttVal has it (AttVal may be Nothing) and by the definition's default otherwise.
    ''' </summary>
    Public Function AddInsert(SpcRec As BlockTableRecord, BlkDef As BlockTableRecord, InsPnt As Point3d, SclFac As Double, RotAng As Double, AttVal As Dictionary(Of String, String)) As BlockReference
        Dim TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction,
            InsRef As New BlockReference(InsPnt, BlkDef.ObjectId)

        InsRef.SetDatabaseDefaults()
        InsRef.ScaleFactors = New Scale3d(SclFac)
        InsRef.Rotation = RotAng
        SpcRec.AppendEntity(InsRef)
        TrnCad.AddNewlyCreatedDBObject(InsRef, True)

        If BlkDef.HasAttributeDefinitions Then
            For Each EntOid As ObjectId In BlkDef
                Dim AttDef As AttributeDefinition = TryCast(EntOid.GetObject(OpenMode.ForRead), AttributeDefinition)
                If AttDef IsNot Nothing AndAlso Not AttDef.Constant Then
                    ' The attribute takes the definition's place, height and default value,
                    ' carried by the insert's position, scale and rotation.
                    Dim AttRef As New AttributeReference()
                    AttRef.SetAttributeFromBlock(AttDef, InsRef.BlockTransform)
                    If AttVal IsNot Nothing AndAlso AttVal.ContainsKey(AttDef.Tag) Then AttRef.TextString = AttVal(AttDef.Tag)
                    InsRef.AttributeCollection.AppendAttribute(AttRef)
                    TrnCad.AddNewlyCreatedDBObject(AttRef, True)
                End If
            Next
        End If

        Return InsRef
    End Function

End Module
