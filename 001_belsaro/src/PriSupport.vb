' Rebuilds the contents of block definitions from binary record files and refreshes the block
' references that carry this application's link xdata. UpdateDrawing selects those references,
' keeps the ones whose source needs refreshing, and fills AppPrcLst. It then calls
' UpdateCollection, which groups the queued links by source, opens each source once through an
' ExcelComDriver, and asks it for a file for each named range. DrawToBlock then replays that file
' into the reference's block definition. Each pass runs inside its own transaction, and
' DrawToBlock relies on the caller's open transaction for its GetObject calls.
#Region " Imports "

Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Colors

Imports System.IO

#End Region

Module PriSupport

#Region " Global Declarations "

    Public AppOidLst As New List(Of ObjectId)

    Private Const DemMin As Integer = 2
    Private Const DemMax As Integer = 9
    ''' <summary>
    ''' Assigned in UpdateCollection from SettingsRead whenever a link's style file is found;
    ''' otherwise it keeps the value from an earlier link, so the order of links decides which
    ''' settings carry over.
    ''' </summary>
    Public StySet As Dictionary(Of String, String)

#End Region

#Region " Binary Rebuild "

#Region " Public Functions "

    ''' <summary>
    ''' Replays a binary file of typed records into the block definition BlkOid. Each record starts
    ''' with an Int16 type code, and every string is an Int16 character count followed by that many
    ''' characters. Reading continues until the stream position reaches its length. Read errors
    ''' propagate as exceptions rather than producing False.
    ''' </summary>
    Public Function DrawToBlock(FilNam As String, BlkOid As ObjectId) As Boolean

        ' Set to True only after the whole file has been read; an exception while reading leaves
        ' the function before this is reached.
        Dim xBlt As Boolean = False
        Dim iTyp As Integer = 0
        ' Collects the paths from type 8 records, which are deleted once the reader is closed.
        Dim zLst As New List(Of String)

        ' Opened for write because every record appends an entity to it.
        Dim btr As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)

        ' Runs before any record is appended, so what it removes cannot include entities added by
        ' this call.
        SupExtBlockRec.EmptyContents(btr, Nothing)
        ' Maps text style names to ids; it is consulted only by MText records, and names that are
        ' not present leave the default style.
        Dim xStyLst As Dictionary(Of String, ObjectId) = _
            SupExtDatabase.StyleDictionary(SupExtDatabase.ActDbs, False)
        Dim xExt As New Extents3d

        ' FileMode.Open throws if the file does not exist; the Using block closes the stream on
        ' every exit path.
        Using br As New BinaryReader(File.Open(FilNam, FileMode.Open))

            ' Do ... Loop Until tests the position after the body runs, so an empty file still
            ' attempts one ReadInt16, which throws at end of stream.
            Do

                iTyp = br.ReadInt16

                ' Codes 1 to 8 are handled. Any other code reads nothing further, so the next loop
                ' reads its type code from the bytes that follow.
                Select Case iTyp
                    ' Line layout: x1, y1, x2, y2 as Doubles, Int32 colour, layer string, linetype
                    ' string, Single lineweight. Z is always 0.
                    Case 1 ' Line
                        Dim x1 As Double = br.ReadDouble
                        Dim y1 As Double = br.ReadDouble
                        Dim x2 As Double = br.ReadDouble
                        Dim y2 As Double = br.ReadDouble
                        Dim p1 As New Point3d(x1, y1, 0)
                        Dim p2 As New Point3d(x2, y2, 0)
                        Dim xOid As ObjectId = SupExtBlockRec.AddLine(btr, p1, p2)
                        Dim ent As Line = xOid.GetObject(OpenMode.ForWrite)
                        ent.Color = Value2Color(br.ReadInt32)
                        ' The Int16 prefix is read as the argument to ReadChars, so the length is
                        ' consumed before the characters. LayerAdd's returned id is assigned, and
                        ' it is passed -1 as its last argument.
                        ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _
                                                              New String(br.ReadChars(br.ReadInt16)), -1)
                        ent.LinetypeId = SupExtDatabase.LtypeAdd(SupExtDatabase.ActDbs, _
                                                                 New String(br.ReadChars(br.ReadInt16)))
                        ' The Single converts to the LineWeight enumeration, so the file holds the
                        ' enum's numeric value, for example 25 for 0.25 mm.
                        ent.LineWeight = br.ReadSingle
                        xExt.AddExtents(ent.GeometricExtents)

                    ' Polyline layout: Int16 vertex count, X/Y Double pairs, Single width, Int16
                    ' closed flag, colour, layer, linetype. There is no lineweight field, unlike
                    ' lines and circles.
                    Case 2 ' LightWeight PolyLine

                        Dim p3dLst As New List(Of Point3d)

                        ' The bound br.ReadInt16 - 1 is evaluated once when the loop starts, so
                        ' the count is read before the vertices. A count of 0 gives no iterations.
                        For ii As Integer = 0 To br.ReadInt16 - 1
                            Dim tx0 As Double = br.ReadDouble
                            Dim ty0 As Double = br.ReadDouble
                            p3dLst.Add(New Point3d(tx0, ty0, 0))
                        Next
                        ' Unlike the other helpers used here, AddLwPolyline returns the entity
                        ' itself rather than an ObjectId.
                        Dim ent As Polyline = SupExtBlockRec.AddLwPolyline(btr, p3dLst, Nothing)
                        ent.ConstantWidth = br.ReadSingle
                        Dim tst As Integer = br.ReadInt16
                        ' The polyline is closed only when the flag is exactly 1; any other value
                        ' leaves it open.
                        ent.Closed = IIf(tst = 1, True, False)
                        ent.Color = Value2Color(br.ReadInt32)
                        ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _
                                                              New String(br.ReadChars(br.ReadInt16)), -1)
                        ent.LinetypeId = SupExtDatabase.LtypeAdd(SupExtDatabase.ActDbs, _
                                                                 New String(br.ReadChars(br.ReadInt16)))
                        xExt.AddExtents(ent.GeometricExtents)

                    ' MText layout: insertion X/Y, width, height, Int16 attachment, rotation,
                    ' first text part, a skipped block, second text part, style name, colour,
                    ' layer, Int16 flag, hyperlink string.
                    Case 3 ' MText
                        Dim xx1 As Double = br.ReadDouble
                        Dim xy1 As Double = br.ReadDouble
                        Dim pos As New Point3d(xx1, xy1, 0)
                        ' Created with 0 and empty contents; width, height and text are filled in
                        ' from the fields that follow.
                        Dim xOid As ObjectId = SupExtBlockRec.AddMtext(btr, pos, _
                                                                       0, _
                                                                       AttachmentPoint.TopLeft, "")
                        Dim ent As MText = xOid.GetObject(OpenMode.ForWrite)
                        ent.Width = br.ReadDouble
                        ent.TextHeight = br.ReadDouble
                        ' The Int16 converts to AttachmentPoint; for example 1 gives TopLeft and 5
                        ' gives MiddleCenter.
                        ent.Attachment = br.ReadInt16
                        ' Assigned as read, so the file stores this angle in radians, unlike the
                        ' hatch angle, which is stored in degrees.
                        ent.Rotation = br.ReadDouble
                        Dim tStr1 As String = New String(br.ReadChars(br.ReadInt16))
                        ' The Int16 is a byte count skipped forward from the current position, so
                        ' those bytes are never interpreted.
                        br.BaseStream.Seek(br.ReadInt16, SeekOrigin.Current)
                        Dim tStr2 As String = New String(br.ReadChars(br.ReadInt16))
                        ' Drops one trailing MText paragraph break, so "Total\P" becomes "Total"
                        ' and no empty last line is left.
                        If tStr2.EndsWith("\P") Then tStr2 = tStr2.Substring(0, (tStr2.Length - 2))
                        Dim tStr3 As String = New String(br.ReadChars(br.ReadInt16))
                        ent.Contents = tStr1 & tStr2
                        ' And evaluates both tests. The style is applied only when the name is
                        ' valid and found in xStyLst.
                        If (IsValid(tStr3) And xStyLst.ContainsKey(tStr3)) Then ent.TextStyleId = xStyLst(tStr3)
                        ent.Color = Value2Color(br.ReadInt32)
                        ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _
                                                              New String(br.ReadChars(br.ReadInt16)), -1)
                        ' An Int16 flag follows the layer name; any nonzero value maps to True.
                        Dim tst As Boolean = IIf(br.ReadInt16 = 0, False, True)
                        Dim tHyp As String = New String(br.ReadChars(br.ReadInt16))
                        If IsValid(tHyp) Then
                            ' The string holds description, then name, separated by "|". For
                            ' example, "Totals|Book1.xlsx" gives Description "Totals" and Name
                            ' "Book1.xlsx".
                            Dim sArr() As String = tHyp.Split("|")
                            Dim xHypLst As New List(Of String)(sArr)
                            ' Both wrappers are disposed as soon as the single hyperlink has been
                            ' added.
                            Using hVal As HyperLinkCollection = ent.Hyperlinks
                                Using hType As New HyperLink
                                    hType.Name = xHypLst(1)
                                    hType.Description = xHypLst(0)
                                    hVal.Add(hType)
                                End Using
                            End Using
                        End If
                        xExt.AddExtents(ent.GeometricExtents)

                    ' Solid layout: exactly four X/Y Double corners, then colour and layer, with
                    ' no linetype.
                    Case 4 ' Solid
                        Dim xCol As New List(Of Point3d)
                        For ii As Integer = 0 To 3
                            Dim tx0 As Double = br.ReadDouble
                            Dim ty0 As Double = br.ReadDouble
                            xCol.Add(New Point3d(tx0, ty0, 0))
                        Next
                        Dim ent As Solid = SupExtBlockRec.AddSolid(btr, xCol)
                        ent.Color = Value2Color(br.ReadInt32)
                        ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _
                                                              New String(br.ReadChars(br.ReadInt16)), -1)
                        xExt.AddExtents(ent.GeometricExtents)

                    ' Hatch layout: Int16 point count, X/Y Double pairs, pattern name, Single
                    ' scale, Double angle in degrees, Int16 double flag, colour, layer.
                    Case 5 ' Hatch
                        Dim xCol As New List(Of Point3d)
                        For ii As Integer = 0 To br.ReadInt16 - 1
                            Dim tx0 As Double = br.ReadDouble
                            Dim ty0 As Double = br.ReadDouble
                            xCol.Add(New Point3d(tx0, ty0, 0))
                        Next
                        '-----------> Pattern Name
                        Dim xPatNam As String = New String(br.ReadChars(br.ReadInt16))
                        Dim xSca As Single = br.ReadSingle
                        ' The file stores degrees; for example, 45 becomes about 0.7854 radians.
                        Dim xAng As Double = GenMath.Deg2Rad(br.ReadDouble)
                        Dim xDBL As Integer = br.ReadInt16

                        ' The double-pattern argument is True for any nonzero flag. PatternDouble
                        ' is then set again below, and is True only when the flag is 1.
                        Dim ent As Hatch = SupExtBlockRec.AddHatch(btr, _
                                                                   xCol, _
                                                                   xPatNam, _
                                                                   xSca, xAng, _
                                                                   IIf(xDBL = 0, False, True), False)
                        ent.PatternDouble = IIf(xDBL = 1, True, False)
                        ' The angle is assigned again after creation with the same radian value
                        ' passed to AddHatch.
                        ent.PatternAngle = xAng
                        ent.Color = Value2Color(br.ReadInt32)
                        ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _
                                                              New String(br.ReadChars(br.ReadInt16)), -1)
                        xExt.AddExtents(ent.GeometricExtents)

                    ' Circle layout: centre X/Y Doubles, Single radius widened to Double, colour,
                    ' layer, linetype, Single lineweight.
                    Case 6 ' Circle
                        Dim x0 As Double = br.ReadDouble
                        Dim y0 As Double = br.ReadDouble
                        Dim pos As New Point3d(x0, y0, 0)
                        Dim rad As Double = br.ReadSingle
                        Dim xOid As ObjectId = SupExtBlockRec.AddCircle(btr, pos, rad)
                        Dim ent As Circle = xOid.GetObject(OpenMode.ForWrite)
                        ent.Color = Value2Color(br.ReadInt32)
                        ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, _
                                                              New String(br.ReadChars(br.ReadInt16)), -1)
                        ent.LinetypeId = SupExtDatabase.LtypeAdd(SupExtDatabase.ActDbs, _
                                                                 New String(br.ReadChars(br.ReadInt16)))
                        ent.LineWeight = br.ReadSingle
                        xExt.AddExtents(ent.GeometricExtents)

                    ' Image layout: file name, insertion X/Y, scale, rotation. The record has no
                    ' colour or layer fields.
                    Case 7 ' Image
                        Dim imgFil As String = New String(br.ReadChars(br.ReadInt16))
                        Dim pX As Double = br.ReadDouble
                        Dim pY As Double = br.ReadDouble
                        Dim pInsPoint As New Point3d(pX, pY, 0)
                        Dim pScale As Double = br.ReadDouble
                        Dim pRotateAngle As Double = br.ReadDouble
                        Dim pRasterImageDef As RasterImageDef = SupExtDatabase.ImageLoad(SupExtDatabase.ActDbs, imgFil, "")
                        Dim pRasterImage As RasterImage = SupExtBlockRec.AddImage(btr, pRasterImageDef, pInsPoint, pScale, pRotateAngle)
                        ' SetDatabaseDefaults runs before the layer is assigned, because it would
                        ' otherwise reset the layer to the current one. The image therefore always
                        ' ends on layer 0.
                        pRasterImage.SetDatabaseDefaults()
                        pRasterImage.LayerId = SupExtDatabase.ActDbs.LayerZero
                        xExt.AddExtents(pRasterImage.GeometricExtents)

                    ' Metafile layout: file name, insertion X/Y, target box width and height. The
                    ' imported entities are then fitted to that box.
                    Case 8 ' Metafile
                        Dim pFilNam As String = New String(br.ReadChars(br.ReadInt16))
                        Dim pInsX As Double = br.ReadDouble
                        Dim pInsY As Double = br.ReadDouble
                        Dim pInsPoint As New Point3d(pInsX, pInsY, 0)
                        Dim pBndWid As Double = br.ReadDouble
                        Dim pBndHei As Double = br.ReadDouble
                        ' When the file is missing, the fields have still been consumed, so the
                        ' stream stays aligned. Nothing is drawn, but the path is still queued for
                        ' deletion.
                        If (GenSystem.FileExists(pFilNam)) Then
                            Dim pOidLst As List(Of ObjectId) = GenMetafile.ImportWMF(btr, pFilNam)
                            If (pOidLst.Count > 0) Then
                                Dim pExt As New Extents3d
                                For Each pOid As ObjectId In pOidLst
                                    Dim pEnt As Entity = pOid.GetObject(OpenMode.ForRead)
                                    pExt.AddExtents(pEnt.GeometricExtents)
                                Next
                                ' Averages the two fit factors into one uniform scale, which keeps
                                ' the aspect ratio. For example, an import 10 wide and 5 high
                                ' fitted to a 20 by 12 box gives X 2.0 and Y 2.4, so it is scaled
                                ' by 2.2.
                                Dim xScaY As Double = (pBndHei / SupExtExtents3d.Height(pExt))
                                Dim xScaX As Double = (pBndWid / SupExtExtents3d.Width(pExt))
                                Dim xScaOut As Double = GenDouble.MultiplyBy(GenDouble.Add(xScaY, xScaX), 0.5)
                                For Each pOid As ObjectId In pOidLst
                                    Dim pEnt As Entity = pOid.GetObject(OpenMode.ForWrite)
                                    ' Scaling about the origin comes before the displacement.
                                    ' Reversing the order would also scale the insertion offset.
                                    pEnt.TransformBy(Matrix3d.Scaling(xScaOut, New Point3d))
                                    Dim pVec3dOut As New Vector3d((pInsPoint.X), pInsPoint.Y, 0)
                                    pEnt.TransformBy(Matrix3d.Displacement(pVec3dOut))
                                    xExt.AddExtents(pEnt.GeometricExtents)
                                Next
                            End If
                        End If
                        zLst.Add(pFilNam)

                    Case Else

                End Select

            Loop Until br.BaseStream.Position >= br.BaseStream.Length
            br.Close()

        End Using

        xBlt = True

        ' Deletion happens after the reader is closed. File.Delete does not throw for a path that
        ' no longer exists.
        If zLst.Count > 0 Then
            For Each xFil As String In zLst
                File.Delete(xFil)
            Next
        End If

        Return xBlt

    End Function

    ''' <summary>
    ''' Decodes the colour stored in records. 0 gives ACI 7, -257 gives ACI 0 (ByBlock), -256 gives
    ''' ACI 256 (ByLayer), and -255 to -1 give the ACI of the absolute value. Any other value is
    ''' treated as RGB: its absolute value supplies red in the low byte, then green, then blue.
    ''' </summary>
    Private Function Value2Color(ColNum As Int64) As Color
        Dim tColor As New Color
        If (ColNum = 0) Then
            tColor = Color.FromColorIndex(ColorMethod.ByAci, 7)
        ElseIf (ColNum = -257) Then
            tColor = Color.FromColorIndex(ColorMethod.ByAci, 0)
        ElseIf (ColNum = -256) Then
            tColor = Color.FromColorIndex(ColorMethod.ByAci, 256)
        ElseIf (ColNum > -256 And ColNum < 0) Then
            tColor = Color.FromColorIndex(ColorMethod.ByAci, CShort(Math.Abs(ColNum)))
        Else
            ColNum = Math.Abs(ColNum)
            ' Mod 256 keeps each channel in byte range. For example, 33023 gives red 255, green
            ' 128, blue 0, and bits above the third byte are ignored.
            Dim rr As Byte = ColNum Mod 256
            ColNum \= 256
            Dim gg As Byte = ColNum Mod 256
            ColNum \= 256
            Dim bb As Byte = ColNum Mod 256
            tColor = Color.FromRgb(rr, gg, bb)
        End If
        Return tColor
    End Function

#End Region

#End Region

#Region " Link Processing "

    ''' <summary>
    ''' Rebuilds every block queued in AppPrcLst from its linked range and stamps the reference's
    ''' xdata on success. It does nothing when the list is empty.
    ''' </summary>
    Public Sub UpdateCollection()

        If (AppPrcLst.Count > 0) Then
            Dim xStTim As DateTime = Now
            ' Sorted by source key, so sources are processed in key order and each is opened only
            ' once for all of its links.
            Dim xLnkDic As New SortedDictionary(Of String, List(Of LinkDataType))
            Using xTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each xOid As ObjectId In AppPrcLst
                    ' Eight-slot arrays that XdataGet fills with the type codes and values of this
                    ' application's xdata.
                    Dim xTVLst() As Int16 = {0, 0, 0, 0, 0, 0, 0, 0}
                    Dim xVLst() As Object = {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}
                    Dim xInsert As BlockReference = xOid.GetObject(OpenMode.ForRead)
                    If SupExtEntity.XdataGet(xInsert, AppNam, xTVLst, xVLst) Then
                        Dim xLnkDat As LinkDataType = LinkDataEval(xVLst)
                        Dim xKeyStr As String = Nothing
                        Dim xAddIt As Boolean = False
                        ' Online documents are queued without an existence check. A local link
                        ' whose file is missing is dropped without a message.
                        If (xLnkDat.OnlineDoc) Then
                            xAddIt = True
                            xKeyStr = xLnkDat.FilAct
                        ElseIf (GenSystem.FileExists(xLnkDat.FilAct)) Then
                            ' Local paths keep their case, so the key still names the file where file
                            ' names are case-sensitive. Online document keys keep their case too.
                            xKeyStr = xLnkDat.FilAct
                            xAddIt = True
                        End If
                        If (xAddIt And (xKeyStr IsNot Nothing)) Then
                            ' Stores the reference's id in the link so the reference can be
                            ' reopened for writing during the rebuild.
                            xLnkDat.InsOid = xOid
                            ' Several references to the same source share one list under that key.
                            If Not xLnkDic.ContainsKey(xKeyStr) Then
                                Dim nLnkLst As New List(Of LinkDataType)({xLnkDat})
                                xLnkDic.Add(xKeyStr, nLnkLst)
                            Else
                                xLnkDic(xKeyStr).Add(xLnkDat)
                            End If
                        End If
                    End If
                Next
                ' The meaning is inverted: False marks a successful rebuild, and True means the
                ' range failed.
                Dim bKeepGoing As Boolean = True
                SetStatus(ActEdt, "Waiting for Excel Connection ... ")
                DoEvents()
                ' The Using block disposes the driver after every source has been handled,
                ' including when an exception occurs.
                Using xCAX As New ExcelComDriver(True)
                    If xCAX.Connected Then
                        SetStatus(ActEdt, "Waiting for Excel Connection ... Connected.")
                        DoEvents()
                        For Each xSty As KeyValuePair(Of String, List(Of LinkDataType)) In xLnkDic
                            ' If the source cannot be opened, a message is written and none of its
                            ' links are processed.
                            Dim fOpnOK As Boolean = xCAX.FileOpen(xSty.Key)
                            If (fOpnOK) Then
                                EchoString(ActEdt, "DS> Processing File (" & xSty.Key & ") ...", True)
                                For Each xLnkDat As LinkDataType In xSty.Value
                                    ' A style file that cannot be found leaves StySet as the
                                    ' previous link set it.
                                    If GenStrings.IsValid(FindStyleByName(xLnkDat.StyNam, "XSF")) Then
                                        StySet = SettingsRead(FindStyleByName(xLnkDat.StyNam, "XSF"))
                                    Else
                                        EchoString(ActEdt, "DS> Style File [" & xLnkDat.StyNam & "] Not Found, Using Previous Settings.", True)
                                    End If
                                    ' When ShowRange returns False, the link is skipped with no
                                    ' message.
                                    If (xCAX.ShowRange(xLnkDat.LnkNam)) Then
                                        ' The rebuild goes into the definition the reference uses,
                                        ' so every other reference to that definition shows the
                                        ' new content.
                                        Dim xIns As BlockReference = xLnkDat.InsOid.GetObject(OpenMode.ForWrite)
                                        Dim xBtr As BlockTableRecord _
                                            = xIns.BlockTableRecord.GetObject(OpenMode.ForWrite)
                                        ' Check and unload Images and remove.
                                        Dim xImageIdLst As New List(Of ObjectId)
                                        ' Image definitions used in this block are unloaded before
                                        ' the rebuild and recorded for the reload-or-erase step
                                        ' after it.
                                        If (SupExtEditor.HasImages(SupExtEditor.ActEdt)) Then
                                            For Each xOid As ObjectId In xBtr
                                                Dim xEnt As Entity = xOid.GetObject(OpenMode.ForRead)
                                                Dim xRastImg As RasterImage = TryCast(xEnt, RasterImage)
                                                If (xRastImg IsNot Nothing) Then
                                                    Dim xRastDef As RasterImageDef = _
                                                        xRastImg.ImageDefId.GetObject(OpenMode.ForWrite)
                                                    SupExtObjectId.CheckAdd(xImageIdLst, xRastImg.ImageDefId)
                                                    xRastDef.Unload(True)
                                                End If
                                            Next
                                        End If
                                        EchoString(ActEdt, "DS> Processing Range (" & xLnkDat.LnkNam & ") ...", False)
                                        bKeepGoing = True
                                        ' An empty file name skips DrawToBlock and leaves
                                        ' bKeepGoing True, which produces the error message below.
                                        Dim xFilNam As String = xCAX.RangeToFile(xLnkDat.SclFac)
                                        If (GenStrings.IsValid(xFilNam)) Then
                                            If (DrawToBlock(xFilNam, xBtr.ObjectId)) Then
                                                bKeepGoing = False
                                            End If
                                        End If
                                        If (bKeepGoing = False) Then
                                            '
                                            ' Reload or erase what images
                                            If (xImageIdLst.Count > 0) Then
                                                For Each xImgOid As ObjectId In xImageIdLst
                                                    Dim pRasterImageDef As RasterImageDef = xImgOid.GetObject(OpenMode.ForWrite)
                                                    Dim bHasImages As Boolean = False
                                                    ' GetEntityCount counts the images still using the
                                                    ' definition after the rebuild. Definitions still in
                                                    ' use are reloaded, and ones the new contents no
                                                    ' longer reference are erased.
                                                    If (pRasterImageDef.GetEntityCount(bHasImages) > 0) Then
                                                        pRasterImageDef.Load()
                                                    Else
                                                        pRasterImageDef.Erase()
                                                    End If
                                                Next
                                            End If

                                            '
                                            Dim xTVLst() As Int16 = {0, 0, 0, 0, 0, 0, 0, 0}
                                            ' Fresh arrays are used here; xdata is re-read from
                                            ' the reference and written back with only slot 5
                                            ' changed.
                                            Dim xVLst() As Object = {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}
                                            If SupExtEntity.XdataGet(xIns, AppNam, xTVLst, xVLst) Then
                                                ' Code 1000 is the xdata type code for a string. It
                                                ' holds the value GetDateTime returns for the
                                                ' source.
                                                xTVLst(5) = 1000
                                                xVLst(5) = xCAX.GetDateTime(xLnkDat.FilAct)
                                                SupExtEntity.XdataSet(xIns, xTVLst, xVLst)
                                            End If
                                            EchoString(ActEdt, "DS> Processing Range (" & xLnkDat.LnkNam & ") ... Done.", True)
                                        Else
                                            EchoString(ActEdt, "DS> Processing Range (" & xLnkDat.LnkNam & ") ... Error!", True)
                                        End If
                                    End If
                                Next
                                ' The source is closed only when the driver reports XlsOpened.
                                If (xCAX.XlsOpened) Then
                                    xCAX.FileClose(xSty.Key)
                                End If
                            Else
                                EchoString(ActEdt, "DS> Failed to Process File (" & xSty.Key & ") ...", True)
                            End If
                        Next
                    Else
                        SetStatus(ActEdt, "Waiting for Excel Connection ... Failed !!!")
                        DoEvents()
                    End If
                End Using
                ' One commit covers every rebuilt block. If an exception is raised before this
                ' point, the disposed transaction aborts all changes made in this pass.
                xTrans.Commit()
            End Using
            SetStatus(ActEdt, "")
            Dim xEndTim As DateTime = Now
            ' Reports elapsed time in the form "12.3456 Seconds".
            EchoString(ActEdt, "DS> BELSARO Update Complete ... " & _
                       xEndTim.Subtract(xStTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        End If

    End Sub

    ''' <summary>
    ''' Queues linked blocks for refresh, then runs UpdateCollection. The filter keeps only block
    ''' references that carry the AppNam xdata.
    ''' </summary>
    Public Sub UpdateDrawing(PrcAll As Boolean)

        ' Matches only INSERT entities whose xdata carries the AppNam application name.
        Dim xFltLst As New List(Of TypedValue)
        xFltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
        xFltLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
        Dim xFlt As New SelectionFilter(xFltLst.ToArray)
        Dim xSel As PromptSelectionResult = Nothing
        ' When PrcAll is False, the user picks objects; when it is True, the whole drawing is
        ' searched with the same filter.
        If (Not PrcAll) Then
            xSel = SupExtEditor.ActEdt.GetSelection(xFlt)
        Else
            xSel = SupExtEditor.ActEdt.SelectAll(xFlt)
        End If
        ' A cancelled or empty selection returns without clearing AppPrcLst and without running
        ' UpdateCollection.
        If ((xSel.Value IsNot Nothing) AndAlso (xSel.Value.GetObjectIds.Length > 0)) Then
            AppPrcLst.Clear()
            ' These arrays are reused for every reference, because XdataGet refills them on each
            ' call.
            Dim xTVLst() As Int16 = {0, 0, 0, 0, 0, 0, 0, 0}
            Dim xVLst() As Object = {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}
            Dim xOidLst As New List(Of ObjectId)(xSel.Value.GetObjectIds)
            ' DelTim defaults to 0. A value of -1 forces every existing file to be queued; any
            ' other value is the number of minutes by which the file must be newer than OrgDat.
            Dim xDelTim As Int64 = CLng(RegGetValue("BELSARO", "Defaults", "DelTim", 0))
            Using xTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each xOid As ObjectId In xOidLst
                    Dim xInsert As BlockReference = xOid.GetObject(OpenMode.ForWrite)
                    If SupExtEntity.XdataGet(xInsert, AppNam, xTVLst, xVLst) Then
                        Dim xLnkVal As LinkDataType = LinkDataEval(xVLst)
                        ' Only links whose LnkOpt is "0" are considered; others are skipped
                        ' without a message.
                        If (xLnkVal.LnkOpt = "0") Then
                            If Not xLnkVal.OnlineDoc Then
                                If GenSystem.FileExists(xLnkVal.FilAct) Then
                                    ' Evaluate Update Needed !!!
                                    If (xDelTim = -1) Then
                                        ' Force Update !!!
                                        AppPrcLst.Add(xOid)
                                    Else
                                        Try
                                            Dim xFilDte As DateTime = GenSystem.FileTime(xLnkVal.FilAct)
                                            ' DateDiff counts whole minutes from OrgDat to the
                                            ' file time. For example, 10:00 to 10:05 is 5, which
                                            ' is queued when DelTim is 0 but skipped when it is
                                            ' 10. Equal times give 0 and are skipped.
                                            If (DateDiff("n", xLnkVal.OrgDat, xFilDte) > xDelTim) Then
                                                AppPrcLst.Add(xOid)
                                            Else
                                                EchoString(ActEdt, "DS> Link [" & xLnkVal.LnkNam & "] Appears Unchanged, Skipped.", True)
                                            End If
                                        Catch ex As System.Exception
                                            ' Any exception from reading the file time or
                                            ' comparing dates leaves the reference unqueued.
                                            EchoString(ActEdt, "DS> *** System Settings Date Format (MM/DD -vs- DD/MM) Error ***", True)
                                        End Try
                                    End If
                                Else
                                    ' The message shows the raw xdata value in slot 2 rather than
                                    ' FilAct.
                                    EchoString(ActEdt, "DS> File [" & xVLst(2) & "] Not Found !!!", True)
                                End If
                            Else
                                ' Online documents are queued every time, with no date check.
                                AppPrcLst.Add(xOid)
                            End If
                        End If
                    End If
                Next
                ' This transaction ends before UpdateCollection opens its own.
                xTrans.Commit()
            End Using
            UpdateCollection()
        End If

    End Sub

#End Region

End Module
