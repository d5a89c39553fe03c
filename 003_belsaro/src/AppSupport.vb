' Helper routines for an AutoCAD add-in. DrawToBlock replays a binary record file into a block
' table record: each typed record becomes a line, polyline, MText, solid, hatch, circle, raster
' image or imported metafile, and stored colour numbers are mapped through the private
' Value2Color. ActualFileName resolves stored link paths against the current drawing's folder, and
' LinkDataEval uses it when unpacking a link array into LinkDataType. Settings are key/value
' pairs: SettingsWrite and SettingsRead share a text file with two lines per pair, and DefaultsPut
' writes them to the registry. FindStylesAll and FindStyleByName search the drawing folder, the
' installation Data folder and the support paths for files with a given extension.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Colors
''' <summary>
''' Being a Module, all members are shared and callable without qualification. Only Value2Color is
''' private, and it serves the colour fields in DrawToBlock.
''' </summary>
Public Module AppSupport

#Region "Functions Private"

    ''' <summary>
    ''' Convert number into AutoCAD Color
    ''' </summary>
    ''' <param name="ColNum">Input Color number</param>
    ''' <returns>AutoCAD Color</returns>
    ''' <remarks></remarks>
    Private Function Value2Color(ByVal ColNum As Int64) As Color
        ' Maps a signed stored number to a Color in five ranges. 0 gives ACI 7, -257 gives ACI 0
        ' (ByBlock), -256 gives ACI 256 (ByLayer), -255 to -1 give the ACI of their absolute
        ' value, and every other value is decoded as RGB.
        Dim RetCol As New Color()
        If ColNum = 0 Then
            RetCol = Color.FromColorIndex(ColorMethod.ByAci, CShort(7))
        ElseIf ColNum = -257 Then
            RetCol = Color.FromColorIndex(ColorMethod.ByAci, CShort(0))
        ElseIf ColNum = -256 Then
            RetCol = Color.FromColorIndex(ColorMethod.ByAci, CShort(256))
        ElseIf ColNum > -256 AndAlso ColNum < 0 Then
            ' For example, -3 becomes ACI 3. The range check keeps the index between 1 and 255, so
            ' CShort and the colour index stay valid.
            RetCol = Color.FromColorIndex(ColorMethod.ByAci, CShort(Math.Abs(ColNum)))
        Else
            ' Positive values and values below -256 are split into bytes from the lowest up: red,
            ' then green, then blue, and anything above the third byte is ignored. For example,
            ' 65280 yields red 0, green 255, blue 0, and -300 becomes 300, giving red 44, green 1,
            ' blue 0.
            ColNum = Math.Abs(ColNum)           ' For negative numbers below -256
            Dim Red As Byte = (ColNum Mod 256)
            ColNum \= 256
            Dim Grn As Byte = (ColNum Mod 256)
            ColNum \= 256
            Dim Blu As Byte = (ColNum Mod 256)
            RetCol = Color.FromRgb(CByte(Red), CByte(Grn), CByte(Blu))
        End If
        Return RetCol
    End Function

#End Region

#Region "Classes Public"

    ''' <summary>
    ''' Structure to handle placeholder for Links in Drawing
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure LinkDataType
        '       The File Name as stored in the Link
        Dim FilLnk As String
        '       The  Actual Name for the File (With Full Path)
        Dim FilAct As String
        '       The X-Ref Name For XLLINKs
        Dim LnkNam As String
        '       Link Options for Specific BELSARO Operations
        Dim LnkOpt As String
        ''' <summary>
        ''' LinkDataEval fills OrgDat, StyNam and SclFac from elements 5, 6 and 7 of the link array
        ''' as raw strings, so a caller must parse the scale factor itself.
        ''' </summary>
        Dim OrgDat As String
        Dim StyNam As String
        Dim SclFac As String
        ''' <summary>
        ''' LinkDataEval does not set InsNam or InsOid, so they stay Nothing and ObjectId.Null until
        ''' a caller fills them.
        ''' </summary>
        Dim InsNam As String
        Dim InsOid As ObjectId
    End Structure

#End Region

#Region "Functions Public"

    ''' <summary>
    ''' Draw Contents of Binary Drawing File into Block
    ''' </summary>
    ''' <param name="FilNam">Binary Drawing File</param>
    ''' <param name="BlkOid">Block to fill</param>
    ''' <returns>True when done</returns>
    ''' <remarks></remarks>
    Public Function DrawToBlock(ByVal FilNam As String, ByVal BlkOid As ObjectId) As Boolean
        ' Replaces the block's contents with the records in FilNam. ObjectId.GetObject below needs
        ' a transaction already started by the caller. Entities are created inside BlkRec through
        ' the AppConsSupp helpers, and layers and linetypes are resolved in the active database
        ' through LayerAdd and LtypeAdd.
        Dim RetChk As Boolean = False
        Dim RecTyp As Integer = 0
        Dim DelLst As New List(Of String)
        Dim BlkRec As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)
        ' The existing entities are cleared first, so repeated calls replace the drawing rather
        ' than stacking on it.
        AppConsSupp.EmptyContents(BlkRec, Nothing)
        Dim StyDic As Dictionary(Of String, ObjectId) = AppConsSupp.StyleDictionary(AppConsSupp.ActDbs, False)
        Dim ExtAll As New Extents3d()
        ' File.Open with only a mode opens the file for read/write without sharing, so it must be
        ' writable and not held open elsewhere. The loop stops after reading type 999, and
        ' reaching the end without that marker throws EndOfStreamException. A type with no Case
        ' reads nothing more, so the next Int16 is taken from whatever bytes follow.
        Using BinRea As New BinaryReader(File.Open(FilNam, FileMode.Open))
            Do
                RecTyp = BinRea.ReadInt16
                Dim EntOid As ObjectId
                Select Case RecTyp
                    Case 1
                        '   Line
                        Dim XSta As Double = BinRea.ReadDouble
                        Dim YSta As Double = BinRea.ReadDouble
                        Dim XEnd As Double = BinRea.ReadDouble
                        Dim YEnd As Double = BinRea.ReadDouble
                        Dim PntSta As New Point3d(XSta, YSta, 0)
                        Dim PntEnd As New Point3d(XEnd, YEnd, 0)
                        EntOid = AppConsSupp.AddLine(BlkRec, PntSta, PntEnd)
                        Dim LinEnt As Line = EntOid.GetObject(OpenMode.ForWrite)
                        LinEnt.Color = Value2Color(BinRea.ReadInt32)
                        ' Strings are an Int16 character count followed by that many characters,
                        ' decoded with the reader's default UTF-8 encoding. After its geometry, a
                        ' line carries a colour Int32, a layer name, a linetype name and a Single
                        ' line weight, in exactly this order.
                        LinEnt.LayerId = AppConsSupp.LayerAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)), -1)
                        LinEnt.LinetypeId = AppConsSupp.LtypeAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)))
                        ' The Single is truncated to an integer and cast to the LineWeight enum,
                        ' whose values are hundredths of a millimetre; for example, 25 means 0.25
                        ' mm.
                        LinEnt.LineWeight = CType(CInt(BinRea.ReadSingle), LineWeight)
                        ExtAll.AddExtents(LinEnt.GeometricExtents)
                    Case 2
                        '   Polyline
                        Dim PntLst As New List(Of Point3d)
                        ' VB evaluates the For bound once, so the Int16 point count is read a
                        ' single time before the X/Y pairs. A count of 0 reads no points.
                        For PntIdx As Integer = 0 To BinRea.ReadInt16 - 1
                            Dim XCoo As Double = BinRea.ReadDouble
                            Dim YCoo As Double = BinRea.ReadDouble
                            PntLst.Add(New Point3d(XCoo, YCoo, 0))
                        Next
                        Dim PlnEnt As Polyline = AppConsSupp.AddLwPolyline(BlkRec, PntLst, Nothing)
                        PlnEnt.ConstantWidth = BinRea.ReadSingle
                        Dim ClsFlg As Integer = BinRea.ReadInt16
                        ' Only a flag of exactly 1 closes the polyline; any other value leaves it
                        ' open.
                        PlnEnt.Closed = IIf(ClsFlg = 1, True, False)
                        PlnEnt.Color = Value2Color(BinRea.ReadInt32)
                        PlnEnt.LayerId = AppConsSupp.LayerAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)), -1)
                        PlnEnt.LinetypeId = AppConsSupp.LtypeAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)))
                        ExtAll.AddExtents(PlnEnt.GeometricExtents)
                    Case 3
                        '   MText
                        Dim XIns As Double = BinRea.ReadDouble
                        Dim YIns As Double = BinRea.ReadDouble
                        Dim PntIns As New Point3d(XIns, YIns, 0)
                        EntOid = AppConsSupp.AddMtext(BlkRec, PntIns, 0, AttachmentPoint.TopLeft, "")
                        Dim TxtEnt As MText = EntOid.GetObject(OpenMode.ForWrite)
                        TxtEnt.Width = BinRea.ReadDouble
                        TxtEnt.TextHeight = BinRea.ReadDouble
                        TxtEnt.Attachment = CType(BinRea.ReadInt16, AttachmentPoint)
                        TxtEnt.Rotation = BinRea.ReadDouble
                        Dim TxtPre As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        ' An Int16 byte count is read, and that many bytes are skipped from the
                        ' current position, discarding the block that sits between the prefix text
                        ' and the main text.
                        BinRea.BaseStream.Seek(BinRea.ReadInt16, SeekOrigin.Current)
                        Dim TxtStr As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        ' A trailing \P paragraph break is removed so the contents do not end with
                        ' an empty paragraph.
                        If TxtStr.EndsWith("\P") Then
                            TxtStr = TxtStr.Substring(0, TxtStr.Length - 2)
                        End If
                        Dim StyNam As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        TxtEnt.Contents = TxtPre & TxtStr
                        ' The style is applied only when the name is valid and present in the
                        ' dictionary fetched before the loop; otherwise the style set by AddMtext
                        ' stays.
                        If AppConsSupp.IsValid(StyNam) And StyDic.ContainsKey(StyNam) Then
                            TxtEnt.TextStyleId = StyDic(StyNam)
                        End If
                        TxtEnt.Color = Value2Color(BinRea.ReadInt32)
                        TxtEnt.LayerId = AppConsSupp.LayerAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)), -1)
                        ' This Int16 flag is read to move past it before the link string; its
                        ' value does not change the entity.
                        Dim FlgVal As Boolean = CBool(BinRea.ReadInt16)
                        Dim LnkStr As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        If AppConsSupp.IsValid(LnkStr) Then
                            ' The link string is split on '|', with element 0 as the description
                            ' and element 1 as the target name, so "Plan|sheet.pdf" gives
                            ' description Plan and name sheet.pdf. A non-empty link without a '|'
                            ' raises an index error.
                            Dim LnkLst As New List(Of String)(LnkStr.Split(New Char() {"|"c}))
                            Using HypCol As HyperLinkCollection = TxtEnt.Hyperlinks
                                Using HypLnk As New HyperLink()
                                    HypLnk.Name = LnkLst(1)
                                    HypLnk.Description = LnkLst(0)
                                    HypCol.Add(HypLnk)
                                End Using
                            End Using
                        End If
                        ExtAll.AddExtents(TxtEnt.GeometricExtents)
                    Case 4
                        '   Solid
                        Dim PntLst As New List(Of Point3d)
                        ' A solid always carries exactly four X/Y pairs, with no count prefix.
                        For PntIdx As Integer = 0 To 3
                            Dim XCoo As Double = BinRea.ReadDouble
                            Dim YCoo As Double = BinRea.ReadDouble
                            PntLst.Add(New Point3d(XCoo, YCoo, 0))
                        Next
                        Dim SolEnt As Solid = AppConsSupp.AddSolid(BlkRec, PntLst)
                        SolEnt.Color = Value2Color(BinRea.ReadInt32)
                        SolEnt.LayerId = AppConsSupp.LayerAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)), -1)
                        ExtAll.AddExtents(SolEnt.GeometricExtents)
                    Case 5
                        '   Hatch
                        Dim PntLst As New List(Of Point3d)
                        For PntIdx As Integer = 0 To BinRea.ReadInt16 - 1
                            Dim XCoo As Double = BinRea.ReadDouble
                            Dim YCoo As Double = BinRea.ReadDouble
                            PntLst.Add(New Point3d(XCoo, YCoo, 0))
                        Next
                        Dim PatNam As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        ' The scale is stored as a Single and the angle in degrees, which is
                        ' converted to radians before AddHatch.
                        Dim PatScl As Double = BinRea.ReadSingle
                        Dim PatAng As Double = AppConsSupp.Deg2Rad(BinRea.ReadDouble)
                        Dim PatDbl As Integer = BinRea.ReadInt16
                        Dim HatEnt As Hatch = AppConsSupp.AddHatch(BlkRec, PntLst, PatNam, PatScl, PatAng, CBool(PatDbl), False)
                        ' PatternDouble and PatternAngle are set again after creation, and 1 is
                        ' the only flag value that means double.
                        HatEnt.PatternDouble = IIf(PatDbl = 1, True, False)
                        HatEnt.PatternAngle = PatAng
                        HatEnt.Color = Value2Color(BinRea.ReadInt32)
                        HatEnt.LayerId = AppConsSupp.LayerAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)), -1)
                        ExtAll.AddExtents(HatEnt.GeometricExtents)
                    Case 6
                        '   Circle
                        Dim XCen As Double = BinRea.ReadDouble
                        Dim YCen As Double = BinRea.ReadDouble
                        Dim PntCen As New Point3d(XCen, YCen, 0)
                        Dim CirRad As Double = BinRea.ReadSingle
                        Dim CirOid As ObjectId = AppConsSupp.AddCircle(BlkRec, PntCen, CirRad)
                        Dim CirEnt As Circle = CirOid.GetObject(OpenMode.ForWrite)
                        CirEnt.Color = Value2Color(BinRea.ReadInt32)
                        CirEnt.LayerId = AppConsSupp.LayerAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)), -1)
                        CirEnt.LinetypeId = AppConsSupp.LtypeAdd(AppConsSupp.ActDbs, New String(BinRea.ReadChars(BinRea.ReadInt16)))
                        CirEnt.LineWeight = CType(CInt(BinRea.ReadSingle), LineWeight)
                        ExtAll.AddExtents(CirEnt.GeometricExtents)
                    Case 7
                        '   Raster Image
                        Dim ImgNam As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        Dim XIns As Double = BinRea.ReadDouble
                        Dim YIns As Double = BinRea.ReadDouble
                        Dim PntIns As New Point3d(XIns, YIns, 0)
                        Dim ImgWid As Double = BinRea.ReadDouble
                        Dim ImgHgt As Double = BinRea.ReadDouble
                        Dim ImgDef As RasterImageDef = AppConsSupp.ImageLoad(AppConsSupp.ActDbs, ImgNam, "")
                        Dim ImgEnt As RasterImage = AppConsSupp.AddImage(BlkRec, ImgDef, PntIns, ImgWid, ImgHgt)
                        ' SetDatabaseDefaults resets properties such as the layer to the
                        ' database's current values, so the layer is assigned after it. Images
                        ' always go on layer 0 and read no colour or layer from the file.
                        ImgEnt.SetDatabaseDefaults()
                        ImgEnt.LayerId = AppConsSupp.ActDbs.LayerZero
                        ExtAll.AddExtents(ImgEnt.GeometricExtents)
                    Case 8
                        '   Windows Metafile
                        Dim WmfNam As String = New String(BinRea.ReadChars(BinRea.ReadInt16))
                        Dim XIns As Double = BinRea.ReadDouble
                        Dim YIns As Double = BinRea.ReadDouble
                        Dim PntIns As New Point3d(XIns, YIns, 0)
                        Dim WmfWid As Double = BinRea.ReadDouble
                        Dim WmfHgt As Double = BinRea.ReadDouble
                        ' The five fields are read whether or not the metafile exists, which keeps
                        ' the stream aligned; a missing file simply draws nothing.
                        If AppConsSupp.FileExists(WmfNam) Then
                            Dim WmfLst As List(Of ObjectId) = AppConsSupp.ImportWMF(BlkRec, WmfNam)
                            If WmfLst.Count > 0 Then
                                Dim WmfExt As New Extents3d()
                                Dim SclWid As Double, SclFac As Double
                                For Each WmfOid As ObjectId In WmfLst
                                    Dim WmfEnt As Entity = WmfOid.GetObject(OpenMode.ForRead)
                                    WmfExt.AddExtents(WmfEnt.GeometricExtents)
                                Next
                                ' A single uniform factor is derived from the target height and
                                ' width against the imported extents, with the two ratios combined
                                ' through Add and MultiplyBy by 0.5. For example, a target height
                                ' of 20 over an extent height of 4 gives SclHgt 5.
                                Dim SclHgt As Double = WmfHgt / AppConsSupp.Height(WmfExt)
                                SclWid = WmfWid / AppConsSupp.Width(WmfExt)
                                SclFac = AppConsSupp.MultiplyBy(AppConsSupp.Add(SclHgt, SclWid), 0.5)
                                For Each WmfOid As ObjectId In WmfLst
                                    Dim WmfEnt As Entity = WmfOid.GetObject(OpenMode.ForWrite)
                                    ' Scaling is about the origin and comes before the
                                    ' displacement, so the metafile is sized first and its origin
                                    ' is then moved onto the insertion point. Reversing the order
                                    ' would also scale the offset.
                                    WmfEnt.TransformBy(Matrix3d.Scaling(SclFac, New Point3d()))
                                    Dim MovVec As New Vector3d(PntIns.X, PntIns.Y, 0)
                                    WmfEnt.TransformBy(Matrix3d.Displacement(MovVec))
                                    ExtAll.AddExtents(WmfEnt.GeometricExtents)
                                Next
                            End If
                        End If
                        ' Every metafile name is queued for deletion, including ones that were not
                        ' found; File.Delete does not throw for a missing file.
                        DelLst.Add(WmfNam)
                End Select
            Loop While RecTyp <> 999
            BinRea.Close()
        End Using
        ' True is returned whenever the loop ends normally. Read or geometry errors propagate as
        ' exceptions rather than returning False.
        RetChk = True
        '   Remove temporary files
        If DelLst.Count > 0 Then
            For Each DelNam As String In DelLst
                File.Delete(DelNam)
            Next
        End If
        Return RetChk
    End Function

    ''' <summary>
    ''' Evaluate Full Path to BELSARO File based on Drawing (DWGEdt)
    ''' </summary>
    ''' <param name="ChkNam">Partial Name to File</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ActualFileName(ByVal ChkNam As String) As String
        ' DWGTITLED is 1 only for a drawing saved under a name, so relative paths are resolved
        ' against the drawing's full name only in that case.
        Dim RetNam As String = ChkNam
        '  Evaluate relative to Drawing directory if drawing is named
        If Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("DWGTITLED") = 1 Then
            If IsRelativeName(ChkNam) Then
                RetNam = GetRelativeRev(FullName(ActEdt), ChkNam)
            End If
        End If
        '  Check if file has XREF prefix
        If RetNam.ToLower.StartsWith("file:\\") Then
            RetNam = RetNam.Substring(5)
        End If
        '  Re-evaluate for compatibility
        If Not FileExists(RetNam) Then
            If System.IO.Path.GetDirectoryName(RetNam) = "" Then
                Dim RelNam As String = Prefix(ActEdt) & RetNam
                If FileExists(RelNam) Then
                    RetNam = RelNam
                End If
            ElseIf IsRelativeName(RetNam) Then
                Dim RelNam As String = GetRelativeRev(FullName(ActEdt), RetNam)
                If FileExists(RelNam) Then
                    RetNam = RelNam
                End If
            End If
        End If
        Return RetNam
    End Function

    ''' <summary>
    ''' Store Settings to Registry
    ''' </summary>
    ''' <param name="UseSet">Settings Dictionary</param>
    ''' <remarks></remarks>
    Public Sub DefaultsPut(ByVal UseSet As Dictionary(Of String, String))
        ' Each key overwrites any existing registry value of the same name, and values whose keys
        ' are absent from UseSet are left in place.
        For Each KeyPar As KeyValuePair(Of String, String) In UseSet
            ' This is the key VB's SaveSetting uses for app and section "BELSARO", so
            ' GetSetting("BELSARO", "BELSARO", key) reads the values back. All values are stored as
            ' strings.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\BELSARO\BELSARO", KeyPar.Key, KeyPar.Value)
        Next
    End Sub

    ''' <summary>
    ''' Get All Possible files with the given extension
    ''' </summary>
    ''' <returns>List of possible Style Files with Full Path</returns>
    ''' <remarks></remarks>
    Public Function FindStylesAll(ByVal FilExt As String) As List(Of String)
        Dim RetLst As New List(Of String)
        '   Check DWG Folder
        Dim StrPat As String = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("DWGPREFIX")
        ' Folders are searched in a fixed order: the drawing folder, the installation Data folder,
        ' then each support path. Results keep that order without removing duplicates, and
        ' FindStyleByName relies on this for precedence. The first two folders are searched
        ' without an existence check, so they must exist.
        Dim FilCol() As String = Directory.GetFiles(StrPat, "*." + FilExt, SearchOption.TopDirectoryOnly)
        RetLst.AddRange(FilCol)
        '   Check Data Folder of BELSARO Installation
        StrPat = My.Application.Info.DirectoryPath & "\Data"
        FilCol = System.IO.Directory.GetFiles(StrPat, "*." & FilExt, SearchOption.TopDirectoryOnly)
        RetLst.AddRange(FilCol)
        '   Check Support Paths
        Dim SupPat As Array = Split(AppConsSupp.SupportPath(AppConsSupp.ActEdt), ";")
        For Each SupVar As Object In SupPat
            StrPat = CStr(SupVar)
            If System.IO.Directory.Exists(StrPat) Then
                FilCol = System.IO.Directory.GetFiles(StrPat, "*." & FilExt, SearchOption.TopDirectoryOnly)
                RetLst.AddRange(FilCol)
            End If
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' Find Style File by Name
    ''' </summary>
    ''' <param name="BasNam"></param>
    ''' <param name="FilExt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindStyleByName(ByVal BasNam As String, ByVal FilExt As String) As String
        Dim RetPat As String = ""
        Dim AllStyLst As List(Of String) = AppSupport.FindStylesAll(FilExt)
        For Each FilNam As String In AllStyLst
            ' The comparison ignores case through ToUpper, and the first hit in FindStylesAll's
            ' order wins, so a drawing-folder file overrides a same-named one in Data. No match
            ' returns an empty string.
            If Path.GetFileNameWithoutExtension(FilNam).ToUpper = BasNam.ToUpper Then
                RetPat = FilNam
                Exit For
            End If
        Next
        Return RetPat
    End Function

    ''' <summary>
    ''' Determine Real Name of Link
    ''' </summary>
    ''' <param name="UseDat"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LinkDataEval(ByVal UseDat As Array) As LinkDataType
        Dim RetDat As New LinkDataType
        ' Only arrays whose element 0 equals the expected marker are unpacked; otherwise every
        ' field stays Nothing. Element 1 is not read, and the array needs at least eight elements
        ' or the indexing fails.
        If UseDat(0) = "ALVOVEX_BELSARO" Then
            RetDat.FilLnk = UseDat(2)
            ' FilLnk keeps the stored text, while FilAct gets the path as resolved by
            ' ActualFileName.
            RetDat.FilAct = ActualFileName(UseDat(2))
            RetDat.LnkOpt = UseDat(3)
            RetDat.LnkNam = UseDat(4)
            RetDat.OrgDat = UseDat(5)
            RetDat.StyNam = UseDat(6)
            RetDat.SclFac = UseDat(7)
        End If
        Return RetDat
    End Function

    ''' <summary>
    ''' Read Settings from File
    ''' </summary>
    ''' <param name="FilNam">File Name</param>
    ''' <returns>Dictionary of Key/Values</returns>
    ''' <remarks></remarks>
    Public Function SettingsRead(ByVal FilNam As String) As Dictionary(Of String, String)
        Dim RetRst As New Dictionary(Of String, String)
        Try
            ' A missing file yields an empty dictionary with no ImageMeth entry and no message.
            If File.Exists(FilNam) Then
                Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Using StrRea As New StreamReader(FilStr)
                        ' The file holds alternating lines, key then value. With an odd line
                        ' count, the last key gets Nothing because ReadLine returns Nothing at the
                        ' end of the stream. The Version header written by SettingsWrite comes
                        ' back as an ordinary key.
                        Do Until StrRea.EndOfStream
                            Dim KeyVal As String = StrRea.ReadLine
                            Dim StrVal As String = StrRea.ReadLine
                            ' Add throws on a repeated key. The Catch then reports the error and
                            ' returns the pairs read so far, without the ImageMeth default.
                            RetRst.Add(KeyVal, StrVal)
                        Loop
                        StrRea.Close()
                    End Using
                    '       Check for New Version Value entries and add default if necessary
                    If Not RetRst.ContainsKey("ImageMeth") Then
                        RetRst.Add("ImageMeth", "1")
                    End If
                    FilStr.Close()
                End Using
            End If
        Catch ex As System.Exception
            EchoString(ActEdt, "Error Reading File: " & ex.Message, True)
        End Try
        Return RetRst
    End Function

    ''' <summary>
    ''' Write Settings to File
    ''' </summary>
    ''' <param name="FilNam">File Name</param>
    ''' <param name="DatDic">Dictionary of Key/Values</param>
    ''' <returns>False on Error</returns>
    ''' <remarks></remarks>
    Public Function SettingsWrite(ByVal FilNam As String, ByVal DatDic As Dictionary(Of String, String))
        Dim RetChk As Boolean = False
        Try
            ' StreamWriter overwrites any existing file. A "Version" line and "1.0" are written
            ' first as a pair, so a DatDic that also contains "Version" produces a file that
            ' SettingsRead rejects on the duplicate key.
            Using StrWrt As New StreamWriter(FilNam)
                StrWrt.WriteLine("Version")
                StrWrt.WriteLine("1.0")
                For Each KeyVal As KeyValuePair(Of String, String) In DatDic
                    StrWrt.WriteLine(KeyVal.Key)
                    StrWrt.WriteLine(KeyVal.Value)
                Next
                StrWrt.Close()
                ' RetChk becomes True only after every pair is written and the writer is closed.
                ' Any exception leaves it False after the message is echoed.
                RetChk = True
            End Using
        Catch ex As System.Exception
            EchoString(ActEdt, "Error Writing File: " & ex.Message, True)
        End Try
        Return RetChk
    End Function

    ''' <summary>
    ''' Get Version of AutoCAD
    ''' </summary>
    ''' <param name="CurEdt">Editor</param>
    ''' <returns>Version</returns>
    ''' <remarks></remarks>
    Public Function VersionMax(ByVal CurEdt As Editor) As Single
        ' A fixed 25.1 is returned whichever editor is passed.
        Dim RetVal As Single = 25.1
        Return RetVal
    End Function

#End Region

End Module
