Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' The database members, called as SupExtDatabase.X or unqualified: block definitions, layers,
''' text styles and erasing. Tables and records are opened through the database's top transaction.
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' Returns the block definition named BlkNam, creating it empty when there is none. Returns
    ''' ObjectId.Null when the name is not a valid block name.
    ''' </summary>
    Public Function BlockAdd(DatBas As Database, BlkNam As String) As ObjectId
        Dim TrnCad As Transaction = DatBas.TransactionManager.TopTransaction,
            BlkTbl As BlockTable = DirectCast(DatBas.BlockTableId.GetObject(OpenMode.ForRead), BlockTable),
            BlkOid As ObjectId = ObjectId.Null

        If BlkTbl.Has(BlkNam) Then
            BlkOid = BlkTbl(BlkNam)
        Else
            Try
                SymbolUtilityServices.ValidateSymbolName(BlkNam, False)
                Dim BlkRec As New BlockTableRecord
                BlkRec.Name = BlkNam
                BlkTbl.UpgradeOpen()
                BlkOid = BlkTbl.Add(BlkRec)
                TrnCad.AddNewlyCreatedDBObject(BlkRec, True)
            Catch ExcSub1 As Exception
                BlkOid = ObjectId.Null
            End Try
        End If
        Return BlkOid
    End Function

    ''' <summary>
    ''' The tags of the attribute definitions of the block named BlkNam, in drawing order; none when
    ''' there is no such block.
    ''' </summary>
    Public Function BlockAttrTags(DatBas As Database, BlkNam As String) As List(Of String)
        Dim RtnLst As New List(Of String),
            BlkRec As BlockTableRecord = BlockRecByName(DatBas, BlkNam, OpenMode.ForRead)

        If BlkRec IsNot Nothing AndAlso BlkRec.HasAttributeDefinitions Then
            For Each EntOid As ObjectId In BlkRec
                Dim AttDef As AttributeDefinition = TryCast(EntOid.GetObject(OpenMode.ForRead), AttributeDefinition)
                If AttDef IsNot Nothing Then RtnLst.Add(AttDef.Tag)
            Next
        End If
        Return RtnLst
    End Function

    ''' <summary>
    ''' Maps the names of the block definitions to their ids, ignoring case. Names starting with "*"
    ''' (layouts and anonymous blocks) are left out unless IncAno is True; external references and
    ''' the blocks that come from them ("xref|name") unless IncXrf is True.
    ''' </summary>
    Public Function BlockDictionary(DatBas As Database, IncAno As Boolean, IncXrf As Boolean) As Dictionary(Of String, ObjectId)
        Dim RtnDic As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase),
            BlkTbl As BlockTable = DirectCast(DatBas.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

        For Each BlkOid As ObjectId In BlkTbl
            Dim BlkRec As BlockTableRecord = DirectCast(BlkOid.GetObject(OpenMode.ForRead), BlockTableRecord),
                AddDic As Boolean = Not BlkRec.IsErased

            If BlkRec.Name.StartsWith("*") AndAlso Not IncAno Then AddDic = False
            If (BlkRec.IsFromExternalReference OrElse BlkRec.IsFromOverlayReference OrElse InStr(BlkRec.Name, "|") > 0) AndAlso Not IncXrf Then AddDic = False
            If AddDic Then RtnDic(BlkRec.Name) = BlkOid
        Next
        Return RtnDic
    End Function

    ''' <summary>
    ''' The names of the block definitions, with the same choice as BlockDictionary.
    ''' </summary>
    Public Function BlockList(DatBas As Database, IncAno As Boolean, IncXrf As Boolean) As List(Of String)
        Return New List(Of String)(BlockDictionary(DatBas, IncAno, IncXrf).Keys)
    End Function

    ''' <summary>
    ''' Opens the block definition named BlkNam in OpnMod; Nothing when there is none.
    ''' </summary>
    Public Function BlockRecByName(DatBas As Database, BlkNam As String, OpnMod As OpenMode) As BlockTableRecord
        Dim RtnRec As BlockTableRecord = Nothing,
            BlkTbl As BlockTable = DirectCast(DatBas.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

        If BlkTbl.Has(BlkNam) Then RtnRec = DirectCast(BlkTbl(BlkNam).GetObject(OpnMod), BlockTableRecord)
        Return RtnRec
    End Function

    ''' <summary>
    ''' The names of the layers. Names containing "|" come from external references and are left out
    ''' unless IncXrf is True.
    ''' </summary>
    Public Function LayerList(DatBas As Database, IncXrf As Boolean) As List(Of String)
        Dim RtnLst As New List(Of String),
            LayTbl As LayerTable = DirectCast(DatBas.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)

        For Each LayOid As ObjectId In LayTbl
            Dim LtrCad As LayerTableRecord = DirectCast(LayOid.GetObject(OpenMode.ForRead), LayerTableRecord)
            If Not LtrCad.IsErased AndAlso (IncXrf OrElse InStr(LtrCad.Name, "|") = 0) Then RtnLst.Add(LtrCad.Name)
        Next
        Return RtnLst
    End Function

    Public Function ModelSpace(DatBas As Database, OpnMod As OpenMode) As BlockTableRecord
        Return DirectCast(SymbolUtilityServices.GetBlockModelSpaceId(DatBas).GetObject(OpnMod), BlockTableRecord)
    End Function

    Public Sub ObjectErase(DatBas As Database, ObjOid As ObjectId)
        DatBas.TransactionManager.TopTransaction.GetObject(ObjOid, OpenMode.ForWrite).Erase()
    End Sub

    ''' <summary>
    ''' The names of the text styles that StyleDictionary maps, as they are written: erased,
    ''' shape-file and unnamed styles are left out, and those of external references ("|") unless
    ''' IncXrf is True.
    ''' </summary>
    Public Function StyleList(DatBas As Database, IncXrf As Boolean) As List(Of String)
        Dim RtnLst As New List(Of String),
            TxtTbl As TextStyleTable = DirectCast(DatBas.TextStyleTableId.GetObject(OpenMode.ForRead), TextStyleTable)

        For Each TsrObj As ObjectId In TxtTbl
            Dim TsrCad As TextStyleTableRecord = DirectCast(TsrObj.GetObject(OpenMode.ForRead), TextStyleTableRecord)
            If Not TsrCad.IsErased AndAlso Not TsrCad.IsShapeFile AndAlso IsValid(TsrCad.Name) AndAlso
                (IncXrf OrElse InStr(TsrCad.Name, "|") = 0) Then RtnLst.Add(TsrCad.Name)
        Next
        Return RtnLst
    End Function

End Module
