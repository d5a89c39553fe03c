' Stand-in for AutoCAD's Autodesk.AutoCAD.DatabaseServices.Database (acdbmgd.dll): a drawing held in
' memory with its symbol tables, blocks, named objects dictionary and handles, read from and saved
' to the stand-in's plain text drawing format (see DwgFile.vb).

Imports Autodesk.AutoCAD.Geometry
Imports AcRx = Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    Public Class Database
        Implements IDisposable

        Friend ReadOnly HndMap As New Dictionary(Of Long, DbStub)
        Friend HndSeed As Long = 1
        ''' <summary>True while a file is read: changes are not kept by transactions then.</summary>
        Friend Loading As Boolean
        Friend FilNam As String = ""
        Friend BlkTblId, LayTblId, LtpTblId, StyTblId, RegTblId, NodId As ObjectId
        Friend ModSpcId, PprSpcId, LayZroId, LtpCntId, LtpLayId, LtpBlkId, StyStdId As ObjectId
        Friend PstMod As Boolean = True
        Private ReadOnly TrnMgr As TransactionManager

        ''' <summary>
        ''' The stand-in always starts from the default drawing (layer 0, Continuous, Standard, the
        ''' two layouts); ReadDwgFile replaces it with the file's content.
        ''' </summary>
        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            ' Both arguments are ignored here; in AutoCAD, buildDefaultDrawing False gives an
            ' empty database meant to be filled by ReadDwgFile, while this stub builds the default
            ' tables and records either way.
            TrnMgr = New TransactionManager(Me)
            BuildDefaults()
        End Sub

        ''' <summary>Empties the database and makes the default tables and records.</summary>
        Friend Sub BuildDefaults()
            Dim WasLdg As Boolean = Loading
            Loading = True
            HndMap.Clear()
            HndSeed = 1
            BlkTblId = AddObject(New BlockTable, 1)
            LayTblId = AddObject(New LayerTable, 2)
            StyTblId = AddObject(New TextStyleTable, 3)
            LtpTblId = AddObject(New LinetypeTable, 5)
            RegTblId = AddObject(New RegAppTable, 9)
            NodId = AddObject(New DBDictionary, &HC)
            HndSeed = &H10
            LtpBlkId = LinetypeTable.Add(New LinetypeTableRecord With {.Name = "ByBlock"})
            LtpLayId = LinetypeTable.Add(New LinetypeTableRecord With {.Name = "ByLayer"})
            LtpCntId = LinetypeTable.Add(New LinetypeTableRecord With {.Name = "Continuous", .LtpDsc = "Solid line"})
            LayZroId = LayerTable.Add(New LayerTableRecord With {.Name = "0"})
            StyStdId = TextStyleTable.Add(New TextStyleTableRecord With {.Name = "Standard", .StyFnt = "txt.shx"})
            RegAppTable.Add(New RegAppTableRecord With {.Name = "ACAD"})
            ModSpcId = BlockTable.Add(New BlockTableRecord With {.Name = "*Model_Space"})
            PprSpcId = BlockTable.Add(New BlockTableRecord With {.Name = "*Paper_Space"})
            Dim PsnDic As New DictionaryWithDefaultDictionary
            NamedObjects.SetAt("ACAD_PLOTSTYLENAME", PsnDic)
            PsnDic.DefOid = PsnDic.SetAt("Normal", New Xrecord)
            Loading = WasLdg
        End Sub

        ''' <summary>Makes an object resident: gives it a handle (FixHnd when free) and an id.</summary>
        Friend Function AddObject(DbObj As DBObject, Optional FixHnd As Long = 0) As ObjectId
            If DbObj.Stub IsNot Nothing Then Throw New AcRx.Exception(AcRx.ErrorStatus.AlreadyInDb)
            Dim HndVal As Long = FixHnd
            If HndVal <= 0 OrElse HndMap.ContainsKey(HndVal) Then
                Do While HndMap.ContainsKey(HndSeed)
                    HndSeed += 1
                Loop
                HndVal = HndSeed
            End If
            If HndVal >= HndSeed Then HndSeed = HndVal + 1
            Dim NewStb As New DbStub(Me, HndVal, DbObj)
            HndMap(HndVal) = NewStb
            DbObj.Stub = NewStb
            If Not Loading AndAlso TrnMgr.TopTransaction IsNot Nothing Then TrnMgr.TopTransaction.Added(DbObj)
            Return New ObjectId(NewStb)
        End Function

        Friend Sub Drop(Stb As DbStub)
            Dim OldStb As DbStub = Nothing
            If HndMap.TryGetValue(Stb.Hnd, OldStb) AndAlso OldStb Is Stb Then HndMap.Remove(Stb.Hnd)
        End Sub

        Friend Function ObjOf(Of T As DBObject)(Oid As ObjectId) As T
            Return If(Oid.IsNull, Nothing, TryCast(Oid.Stb.Obj, T))
        End Function

        Friend ReadOnly Property BlockTable As BlockTable
            Get
                Return ObjOf(Of BlockTable)(BlkTblId)
            End Get
        End Property

        Friend ReadOnly Property LayerTable As LayerTable
            Get
                Return ObjOf(Of LayerTable)(LayTblId)
            End Get
        End Property

        Friend ReadOnly Property LinetypeTable As LinetypeTable
            Get
                Return ObjOf(Of LinetypeTable)(LtpTblId)
            End Get
        End Property

        Friend ReadOnly Property TextStyleTable As TextStyleTable
            Get
                Return ObjOf(Of TextStyleTable)(StyTblId)
            End Get
        End Property

        Friend ReadOnly Property RegAppTable As RegAppTable
            Get
                Return ObjOf(Of RegAppTable)(RegTblId)
            End Get
        End Property

        Friend ReadOnly Property NamedObjects As DBDictionary
            Get
                Return ObjOf(Of DBDictionary)(NodId)
            End Get
        End Property

        Friend Function RegAppKnown(AppNam As String) As Boolean
            Return RegAppTable.Has(AppNam)
        End Function

        ''' <summary>Every resident object that is not erased, in handle order.</summary>
        Friend Function AllObjects() As IEnumerable(Of DBObject)
            Return HndMap.Values.OrderBy(Function(s) s.Hnd).Select(Function(s) s.Obj).Where(Function(o) Not o.ErsFlg)
        End Function

        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return TrnMgr
            End Get
        End Property

        Public ReadOnly Property BlockTableId As ObjectId
            Get
                Return BlkTblId
            End Get
        End Property

        Public ReadOnly Property LayerTableId As ObjectId
            Get
                Return LayTblId
            End Get
        End Property

        Public ReadOnly Property LinetypeTableId As ObjectId
            Get
                Return LtpTblId
            End Get
        End Property

        Public ReadOnly Property TextStyleTableId As ObjectId
            Get
                Return StyTblId
            End Get
        End Property

        Public ReadOnly Property RegAppTableId As ObjectId
            Get
                Return RegTblId
            End Get
        End Property

        Public ReadOnly Property NamedObjectsDictionaryId As ObjectId
            Get
                Return NodId
            End Get
        End Property

        Public ReadOnly Property PlotStyleNameDictionaryId As ObjectId
            Get
                Dim NodDic As DBDictionary = NamedObjects
                Return If(NodDic.Contains("ACAD_PLOTSTYLENAME"), NodDic.GetAt("ACAD_PLOTSTYLENAME"), ObjectId.Null)
            End Get
        End Property

        ''' <summary>True: color-dependent plot styles; False: named plot styles (PSTYLEMODE 0).</summary>
        Public ReadOnly Property PlotStyleMode As Boolean
            Get
                Return PstMod
            End Get
        End Property

        Public ReadOnly Property LayerZero As ObjectId
            Get
                Return LayZroId
            End Get
        End Property

        ''' <summary>The current layer: layer 0 in the stand-in.</summary>
        Friend ReadOnly Property Clayer As ObjectId
            Get
                Return LayZroId
            End Get
        End Property

        ''' <summary>Model space: the stand-in works in model space only.</summary>
        Public ReadOnly Property CurrentSpaceId As ObjectId
            Get
                Return ModSpcId
            End Get
        End Property

        Public ReadOnly Property Filename As String
            Get
                Return FilNam
            End Get
        End Property

        Public Property RetainOriginalThumbnailBitmap As Boolean

        ''' <summary>The id of the object with that handle; throws eUnknownHandle when there is none.</summary>
        Public Function GetObjectId(createIfNotFound As Boolean, objHandle As Handle, identifier As Integer) As ObjectId
            Dim HndStb As DbStub = Nothing
            If HndMap.TryGetValue(objHandle.Value, HndStb) Then Return New ObjectId(HndStb)
            ' createIfNotFound and identifier are ignored in this stub, so an unknown handle
            ' always throws; in AutoCAD, createIfNotFound True hands out a new id for a handle
            ' that has no object.
            Throw New AcRx.Exception(AcRx.ErrorStatus.UnknownHandle)
        End Function

        ''' <summary>
        ''' Replaces the content with the drawing in fileName. Reading is not part of any open
        ''' transaction: an abort afterwards does not undo it.
        ''' </summary>
        Public Sub ReadDwgFile(fileName As String, mode As IO.FileShare, allowCPConversion As Boolean, password As String)
            If Not IO.File.Exists(fileName) Then Throw New AcRx.Exception(AcRx.ErrorStatus.FileNotFound, "eFileNotFound: " & fileName)
            ' The mode, allowCPConversion and password arguments are ignored in this stub, which
            ' reads its own text format; AutoCAD reads a DWG file and uses them for file sharing,
            ' code page conversion and password-protected drawings.
            DwgFile.Read(Me, fileName)
            FilNam = IO.Path.GetFullPath(fileName)
            ' External references are loaded from their files, as AutoCAD does at open (a chain of
            ' them only three deep, which also stops one that refers back to itself).
            If XrfDep < 3 Then
                Dim WasLdg As Boolean = Loading
                XrfDep += 1 : Loading = True
                Try
                    ReloadXrefs(New ObjectIdCollection(BlockTable.RecIds.Where(Function(i) DirectCast(i.Stb.Obj, BlockTableRecord).XrfPth <> "").ToArray()))
                Finally
                    XrfDep -= 1 : Loading = WasLdg
                End Try
            End If
        End Sub

        <ThreadStatic> Private Shared XrfDep As Integer

        ''' <summary>
        ''' Replaces the content of each external reference block with the model space of its file
        ''' (found as stored, or beside this drawing). Its layers and blocks come in as "XREF|NAME";
        ''' a file that cannot be found leaves the block as it is.
        ''' </summary>
        Public Sub ReloadXrefs(xrefIds As ObjectIdCollection)
            For Each XrfOid As ObjectId In xrefIds
                Dim XrfBlk As BlockTableRecord = ObjOf(Of BlockTableRecord)(XrfOid)
                If XrfBlk Is Nothing OrElse XrfBlk.XrfPth = "" Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidInput)
                Dim XrfFil As String = XrefFile(XrfBlk.XrfPth)
                If XrfFil Is Nothing Then Continue For
                Dim SrcDbs As New Database(False, True)
                SrcDbs.ReadDwgFile(XrfFil, IO.FileShare.ReadWrite, False, Nothing)
                RldSet = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                CopyBlock(SrcDbs.ObjOf(Of BlockTableRecord)(SrcDbs.ModSpcId), XrfBlk, XrfBlk.RecNam & "|")
            Next
        End Sub

        ''' <summary>Names of the dependent blocks filled during the current reload.</summary>
        Private RldSet As HashSet(Of String)

        Private Function XrefFile(XrfPth As String) As String
            Dim PthTxt As String = XrfPth.Replace("\"c, IO.Path.DirectorySeparatorChar),
                DwgDir As String = If(FilNam = "", "", IO.Path.GetDirectoryName(FilNam))
            For Each TryNam As String In {PthTxt, IO.Path.Combine(DwgDir, PthTxt), IO.Path.Combine(DwgDir, IO.Path.GetFileName(PthTxt))}
                If TryNam <> "" AndAlso IO.File.Exists(TryNam) Then Return TryNam
            Next
            Return Nothing
        End Function

        ''' <summary>Copies the entities of a block of another database into one of this database.</summary>
        Private Sub CopyBlock(SrcBlk As BlockTableRecord, DstBlk As BlockTableRecord, DepPfx As String)
            For Each OldOid As ObjectId In DstBlk.EntIds.Where(Function(i) Not i.IsErased).ToList()
                OldOid.Stb.Obj.[Erase]()
            Next
            For Each SrcEnt As Entity In SrcBlk.LiveEntities().ToList()
                Dim NewEnt As Entity = CopyEntity(SrcEnt, DepPfx)
                DstBlk.AppendEntity(NewEnt)
                Dim SrcRef As BlockReference = TryCast(SrcEnt, BlockReference)
                If SrcRef IsNot Nothing Then
                    Dim NewRef As BlockReference = DirectCast(NewEnt, BlockReference)
                    NewRef.AttIds = New List(Of ObjectId)
                    For Each SrcAtt As AttributeReference In SrcRef.Attributes()
                        NewRef.AttributeCollection.AppendAttribute(DirectCast(CopyEntity(SrcAtt, DepPfx), AttributeReference))
                    Next
                End If
            Next
        End Sub

        ''' <summary>A detached copy of a foreign entity, its layer and block made dependent ("XREF|NAME").</summary>
        Private Function CopyEntity(SrcEnt As Entity, DepPfx As String) As Entity
            Dim NewEnt As Entity = DirectCast(SrcEnt.CopyState(), Entity)
            NewEnt.Stub = Nothing : NewEnt.OwnId = ObjectId.Null : NewEnt.ErsFlg = False
            For Each AppNam As String In NewEnt.XdtLst.Where(Function(t) t.TypeCode = 1001).Select(Function(t) CStr(t.Value))
                If Not RegAppTable.Has(AppNam) Then RegAppTable.Add(New RegAppTableRecord With {.RecNam = AppNam})
            Next
            Dim SrcLay As LayerTableRecord = If(SrcEnt.EntLay.IsNull, Nothing, DirectCast(SrcEnt.EntLay.Stb.Obj, LayerTableRecord))
            If SrcLay IsNot Nothing AndAlso SrcLay.RecNam <> "0" Then
                Dim DepNam As String = DepPfx & SrcLay.RecNam
                If Not LayerTable.Has(DepNam) Then
                    Dim DepLay As LayerTableRecord = DirectCast(SrcLay.CopyState(), LayerTableRecord)
                    DepLay.Stub = Nothing : DepLay.OwnId = ObjectId.Null : DepLay.RecNam = DepNam : DepLay.LayLtp = ObjectId.Null
                    LayerTable.Add(DepLay)
                End If
                NewEnt.EntLay = LayerTable(DepNam)
            Else
                NewEnt.EntLay = LayZroId
            End If
            Dim NewRef As BlockReference = TryCast(NewEnt, BlockReference)
            If NewRef IsNot Nothing AndAlso Not NewRef.BlkId.IsNull Then
                Dim SrcBlk As BlockTableRecord = DirectCast(NewRef.BlkId.Stb.Obj, BlockTableRecord), DepNam As String = DepPfx & SrcBlk.RecNam
                If Not BlockTable.Has(DepNam) Then BlockTable.Add(New BlockTableRecord With {.RecNam = DepNam, .BlkOrg = SrcBlk.BlkOrg})
                If RldSet.Add(DepNam) Then CopyBlock(SrcBlk, DirectCast(BlockTable(DepNam).Stb.Obj, BlockTableRecord), DepPfx)
                NewRef.BlkId = BlockTable(DepNam)
            End If
            Dim NewImg As RasterImage = TryCast(NewEnt, RasterImage)
            If NewImg IsNot Nothing Then NewImg.ImgDef = ObjectId.Null
            Return NewEnt
        End Function

        Public Sub SaveAs(fileName As String, version As DwgVersion)
            DwgFile.Write(Me, fileName, version)
            FilNam = IO.Path.GetFullPath(fileName)
        End Sub

        ''' <summary>
        ''' Loads the linetype (or every one, for "*") from the .lin file: the file found at fileName
        ''' or beside this assembly, else the stand-in's copy of the standard definitions. Throws
        ''' eUndefinedLineType when the name is not in the file.
        ''' </summary>
        Public Sub LoadLineTypeFile(ltName As String, fileName As String)
            Dim LinTxt As String = LinFile.Text(fileName), FndAny As Boolean = False
            Dim LinDef As List(Of String()) = LinFile.Parse(LinTxt)
            For Each DefRow As String() In LinDef
                If ltName = "*" OrElse String.Equals(DefRow(0), ltName, StringComparison.OrdinalIgnoreCase) Then
                    FndAny = True
                    If Not LinetypeTable.Has(DefRow(0)) Then
                        Dim NewLtr As New LinetypeTableRecord With {.Name = DefRow(0), .LtpDsc = DefRow(1)}
                        NewLtr.DshTxt = DefRow(2)
                        LinetypeTable.Add(NewLtr)
                    End If
                End If
            Next
            If Not FndAny Then Throw New AcRx.Exception(AcRx.ErrorStatus.UndefinedLineType)
        End Sub

        ''' <summary>Harmless: a document's database stays usable after a Using block.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Linetype files: "*NAME,description" followed by "A,dash,gap,...".
    ''' </summary>
    Friend Module LinFile
        Private Const StdLin As String =
            "*BORDER,Border __ __ . __ __ . __ __ . __ __ . __ __ ." & vbLf & "A,.5,-.25,.5,-.25,0,-.25" & vbLf &
            "*CENTER,Center ____ _ ____ _ ____ _ ____ _ ____ _ ____" & vbLf & "A,1.25,-.25,.25,-.25" & vbLf &
            "*DASHDOT,Dash dot __ . __ . __ . __ . __ . __ . __ . __" & vbLf & "A,.5,-.25,0,-.25" & vbLf &
            "*DASHED,Dashed __ __ __ __ __ __ __ __ __ __ __ __ __ _" & vbLf & "A,.5,-.25" & vbLf &
            "*DIVIDE,Divide ____ . . ____ . . ____ . . ____ . . ____" & vbLf & "A,.5,-.25,0,-.25,0,-.25" & vbLf &
            "*DOT,Dot . . . . . . . . . . . . . . . . . . . . . . . ." & vbLf & "A,0,-.25" & vbLf &
            "*HIDDEN,Hidden __ __ __ __ __ __ __ __ __ __ __ __ __ __" & vbLf & "A,.25,-.125" & vbLf &
            "*PHANTOM,Phantom ______  __  __  ______  __  __  ______" & vbLf & "A,1.25,-.25,.25,-.25,.25,-.25" & vbLf &
            "*BORDER2,Border (.5x) __.__.__.__.__.__.__.__.__.__.__." & vbLf & "A,.25,-.125,.25,-.125,0,-.125" & vbLf &
            "*CENTER2,Center (.5x) ___ _ ___ _ ___ _ ___ _ ___ _ ___" & vbLf & "A,.75,-.125,.125,-.125" & vbLf &
            "*DASHDOT2,Dash dot (.5x) _._._._._._._._._._._._._._._." & vbLf & "A,.25,-.125,0,-.125" & vbLf &
            "*DASHED2,Dashed (.5x) _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _" & vbLf & "A,.25,-.125" & vbLf &
            "*DOT2,Dot (.5x) ........................................" & vbLf & "A,0,-.125" & vbLf &
            "*HIDDEN2,Hidden (.5x) _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _" & vbLf & "A,.125,-.0625" & vbLf &
            "*PHANTOM2,Phantom (.5x) ___ _ _ ___ _ _ ___ _ _ ___ _ _" & vbLf & "A,.625,-.125,.125,-.125,.125,-.125" & vbLf &
            "*BORDERX2,Border (2x) ____  ____  .  ____  ____  .  ___" & vbLf & "A,1.0,-.5,1.0,-.5,0,-.5" & vbLf &
            "*CENTERX2,Center (2x) ________  __  ________  __  _____" & vbLf & "A,2.5,-.5,.5,-.5" & vbLf &
            "*DASHDOTX2,Dash dot (2x) ____  .  ____  .  ____  .  ___" & vbLf & "A,1.0,-.5,0,-.5" & vbLf &
            "*DASHEDX2,Dashed (2x) ____  ____  ____  ____  ____  ___" & vbLf & "A,1.0,-.5" & vbLf &
            "*DOTX2,Dot (2x) .    .    .    .    .    .    .    .   " & vbLf & "A,0,-.5" & vbLf &
            "*HIDDENX2,Hidden (2x) ____ ____ ____ ____ ____ ____ ____ " & vbLf & "A,.5,-.25" & vbLf &
            "*PHANTOMX2,Phantom (2x)____________    ____    ____    _" & vbLf & "A,2.5,-.5,.5,-.5,.5,-.5"

        Friend Function Text(FilNam As String) As String
            Dim TryLst As New List(Of String)
            If Not String.IsNullOrEmpty(FilNam) Then
                TryLst.Add(FilNam)
                TryLst.Add(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(LinFile).Assembly.Location), IO.Path.GetFileName(FilNam)))
            End If
            For Each TryNam As String In TryLst
                If IO.File.Exists(TryNam) Then Return IO.File.ReadAllText(TryNam)
            Next
            Return StdLin
        End Function

        ''' <summary>Rows of {name, description, pattern}.</summary>
        Friend Function Parse(LinTxt As String) As List(Of String())
            Dim RowLst As New List(Of String())
            For Each RawLin As String In LinTxt.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim CutLin As String = RawLin.Trim()
                If CutLin.StartsWith("*") Then
                    Dim ComPos As Integer = CutLin.IndexOf(","c)
                    RowLst.Add({If(ComPos < 0, CutLin.Substring(1), CutLin.Substring(1, ComPos - 1)).Trim(),
                                If(ComPos < 0, "", CutLin.Substring(ComPos + 1).Trim()), ""})
                ElseIf CutLin.StartsWith("A,", StringComparison.OrdinalIgnoreCase) AndAlso RowLst.Count > 0 Then
                    RowLst(RowLst.Count - 1)(2) = CutLin.Substring(2)
                End If
            Next
            Return RowLst
        End Function
    End Module

End Namespace
