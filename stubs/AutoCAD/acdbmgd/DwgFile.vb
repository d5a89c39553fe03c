' Stand-in for AutoCAD's drawing files (acdbmgd.dll): Database.SaveAs and ReadDwgFile read and
' write this plain text format instead of DWG.
'
' The format. The first line is a DWG version tag (AC1032 = 2018 and later, AC1027, AC1024, ...),
' read by whoever checks a drawing's version from its first 6 bytes. Then one record a line:
' a kind, then key=value items. A value with spaces, quotes or "=" is written in double quotes,
' a quote inside doubled (""); characters below 32 inside quotes are written {^XX} (hex).
' Numbers use a dot; points are x,y[,z]; flags are 0 or 1; colors are 256 (ByLayer), 0 (ByBlock),
' 1..255 (ACI) or r,g,b. Blank lines and lines starting with ";" are skipped, unknown kinds and
' keys are ignored, omitted keys take their defaults, and h=<hex handle> may be left out (a new
' handle is given). Names (layer, linetype, style, block) refer to records; missing layers are made.
'   HEADER   pstylemode=0|1
'   REGAPP   name=                      LTYPE  name= desc= pattern=.5,-.25
'   STYLE    name= font= bigfont= size= xscale= shape=
'   LAYER    name= color= ltype= lw= off= frozen= locked= plot= pstyle= transp=<alpha> desc= vpdefault=
'   DICT     path=A/B [default=KEY]     (a dictionary under the named objects dictionary)
'   XRECORD  path=A/B/KEY <code>=<value> ...
'   IMAGEDEF path=ACAD_IMAGE_DICT/KEY file= loaded=
'   BLOCK    name= origin= comments= xref= overlay=     (entities that follow belong to it;
'            ENDBLOCK or the end of the file closes it; entities outside any block go to model space;
'            an xref block, xref=<its drawing's path>, takes its entities from that drawing)
' Entities, each with h= layer= color= ltype= lw= as wanted:
'   LINE from= to=                      CIRCLE center= r= normal=
'   LWPOLYLINE closed= elev= plinegen= v=x,y[,bulge[,startwidth[,endwidth]]] (v repeated)
'   TEXT at= height= text= rot= wfactor= style= align=
'   ATTDEF (as TEXT) tag= prompt= constant= invisible=
'   MTEXT at= height= width= rot= attach=1..9 style= text=
'   SOLID p1= p2= p3= p4=               HATCH pattern= ptype= angle= scale= double= assoc= elev= loop=x,y;x,y;...
'   IMAGE def=<dictionary path of the IMAGEDEF> origin= u= v=
'   3DSOLID origin= a= b= c= changes=   (a box: corner and three edge vectors)
'   INSERT block= at= scale=x[,y,z] rot=, then its ATTRIB lines (as TEXT, with tag= invisible=)
' After any object: XDATA <code>=<value> ... (1001=APP first) and, after an entity,
' LINK name= desc= (a hyperlink).

Imports System.Globalization
Imports System.Text
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Geometry
Imports AcRx = Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices

    ''' <summary>
    ''' Write emits the database as text records: registered applications, linetypes, styles and
    ''' layers, then the named-object dictionaries depth first, then every block with its entities,
    ''' non-layout blocks before layout ones, leaving out records whose names contain "|". Read
    ''' parses every line into a RecLin, raises the handle seed above the largest h= in the file,
    ''' and then builds objects in file order. XDATA and LINK attach to the object made most
    ''' recently, ATTRIB attaches to the insert made most recently, and entities go into the block
    ''' opened by the last BLOCK record. Lookups of layers, linetypes, styles, blocks, image
    ''' definitions and handles are queued and run only after all records are processed.
    ''' </summary>
    Friend Module DwgFile
        Private ReadOnly InvCul As CultureInfo = CultureInfo.InvariantCulture

        ' ---- writing ----

        Friend Sub Write(Dbs As Database, FilNam As String, DwgVer As DwgVersion)
            Dim OutTxt As New StringBuilder
            OutTxt.Append("AC").Append(CInt(DwgVer).ToString(InvCul)).Append(vbCrLf)
            OutTxt.Append("; Drawing of the AutoCAD stand-in, plain text: one record a line (see DwgFile.vb)").Append(vbCrLf)
            OutTxt.Append("HEADER pstylemode=").Append(If(Dbs.PstMod, "1", "0")).Append(vbCrLf)
            For Each RegRec As RegAppTableRecord In Records(Of RegAppTableRecord)(Dbs.RegAppTable)
                AddRec(OutTxt, "REGAPP", RegRec, {"name", RegRec.Name})
            Next
            For Each LtpRec As LinetypeTableRecord In Records(Of LinetypeTableRecord)(Dbs.LinetypeTable)
                AddRec(OutTxt, "LTYPE", LtpRec, {"name", LtpRec.Name, "desc", LtpRec.LtpDsc, "pattern", LtpRec.DshTxt})
            Next
            For Each StyRec As TextStyleTableRecord In Records(Of TextStyleTableRecord)(Dbs.TextStyleTable)
                AddRec(OutTxt, "STYLE", StyRec, {"name", StyRec.Name, "font", StyRec.StyFnt, "bigfont", StyRec.StyBig,
                       "size", Num(StyRec.StySiz), "xscale", Num(StyRec.StyXsc), "shape", Flg(StyRec.StyShp)})
            Next
            For Each LayRec As LayerTableRecord In Records(Of LayerTableRecord)(Dbs.LayerTable)
                AddRec(OutTxt, "LAYER", LayRec, {"name", LayRec.Name, "color", ClrTxt(LayRec.LayClr), "ltype", NamOf(LayRec.LinetypeObjectId),
                       "lw", CInt(LayRec.LayLwt).ToString(InvCul), "off", Flg(LayRec.LayOff), "frozen", Flg(LayRec.LayFrz),
                       "locked", Flg(LayRec.LayLck), "plot", Flg(LayRec.LayPlt), "pstyle", LayRec.LayPsn,
                       "transp", If(LayRec.LayTrs.IsByAlpha, LayRec.LayTrs.Alpha.ToString(InvCul), ""), "desc", LayRec.LayDsc,
                       "vpdefault", Flg(LayRec.LayVpv)})
            Next
            AddDict(OutTxt, Dbs.NamedObjects, "")
            Dim BlkRecs As List(Of BlockTableRecord) = Records(Of BlockTableRecord)(Dbs.BlockTable)
            For Each BlkRec As BlockTableRecord In BlkRecs.Where(Function(b) Not b.IsLayout).Concat(BlkRecs.Where(Function(b) b.IsLayout))
                AddRec(OutTxt, "BLOCK", BlkRec, {"name", BlkRec.Name, "origin", Pnt(BlkRec.BlkOrg), "comments", BlkRec.BlkCmt,
                       "xref", BlkRec.XrfPth, "overlay", Flg(BlkRec.XrfOvl)})
                ' An external reference's entities come from its file when the drawing is read.
                If BlkRec.XrfPth = "" Then
                    For Each BlkEnt As Entity In BlkRec.LiveEntities()
                        AddEnt(OutTxt, BlkEnt)
                    Next
                End If
                OutTxt.Append("ENDBLOCK").Append(vbCrLf)
            Next
            IO.File.WriteAllText(FilNam, OutTxt.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>The live records, less those an external reference brings ("XREF|NAME").</summary>
        Private Function Records(Of T As SymbolTableRecord)(SymTbl As SymbolTable) As List(Of T)
            Return SymTbl.RecIds.Where(Function(i) Not i.IsErased).Select(Function(i) DirectCast(i.Stb.Obj, T)).Where(Function(r) Not r.RecNam.Contains("|")).ToList()
        End Function

        Private Sub AddDict(OutTxt As StringBuilder, DicObj As DBDictionary, DicPth As String)
            For Each DicEnt As DBDictionaryEntry In DicObj
                Dim EntPth As String = If(DicPth = "", "", DicPth & "/") & DicEnt.Key, EntObj As DBObject = DicEnt.Value.Stb.Obj
                If TypeOf EntObj Is DBDictionary Then
                    Dim DefDic As DictionaryWithDefaultDictionary = TryCast(EntObj, DictionaryWithDefaultDictionary)
                    AddRec(OutTxt, "DICT", EntObj, {"path", EntPth, "default", If(DefDic Is Nothing OrElse DefDic.DefOid.IsNull, "", DirectCast(EntObj, DBDictionary).NameAt(DefDic.DefOid))})
                    AddDict(OutTxt, DirectCast(EntObj, DBDictionary), EntPth)
                ElseIf TypeOf EntObj Is Xrecord Then
                    AddRec(OutTxt, "XRECORD", EntObj, {"path", EntPth}, DirectCast(EntObj, Xrecord).DatLst)
                ElseIf TypeOf EntObj Is RasterImageDef Then
                    Dim ImgDef As RasterImageDef = DirectCast(EntObj, RasterImageDef)
                    AddRec(OutTxt, "IMAGEDEF", EntObj, {"path", EntPth, "file", ImgDef.ImgFil, "loaded", Flg(ImgDef.ImgLod)})
                End If
            Next
        End Sub

        Private Sub AddEnt(OutTxt As StringBuilder, Ent As Entity)
            Dim KeyLst As New List(Of String)
            Dim EntKnd As String = DbNames.DxfOf(Ent.GetType())
            Select Case True
                Case TypeOf Ent Is Line
                    Dim LinEnt As Line = DirectCast(Ent, Line)
                    KeyLst.AddRange({"from", Pnt(LinEnt.LinSta), "to", Pnt(LinEnt.LinEnd)})
                Case TypeOf Ent Is Circle
                    Dim CirEnt As Circle = DirectCast(Ent, Circle)
                    KeyLst.AddRange({"center", Pnt(CirEnt.CirCen), "r", Num(CirEnt.CirRad), "normal", Vec(CirEnt.CirNrm)})
                Case TypeOf Ent Is Polyline
                    Dim PlyEnt As Polyline = DirectCast(Ent, Polyline)
                    KeyLst.AddRange({"closed", Flg(PlyEnt.PlyCls), "elev", Num(PlyEnt.PlyElv), "plinegen", Flg(PlyEnt.PlyGen)})
                    For VtxIdx As Integer = 0 To PlyEnt.VtxLst.Count - 1
                        KeyLst.AddRange({"v", Num(PlyEnt.VtxLst(VtxIdx).X) & "," & Num(PlyEnt.VtxLst(VtxIdx).Y) & "," & Num(PlyEnt.BlgLst(VtxIdx)) & "," &
                                              Num(PlyEnt.SwdLst(VtxIdx)) & "," & Num(PlyEnt.EwdLst(VtxIdx))})
                    Next
                Case TypeOf Ent Is DBText
                    Dim TxtEnt As DBText = DirectCast(Ent, DBText)
                    KeyLst.AddRange({"at", Pnt(TxtEnt.TxtPos), "height", Num(TxtEnt.TxtHgt), "text", TxtEnt.TxtStr, "rot", Num(TxtEnt.TxtRot),
                                     "wfactor", Num(TxtEnt.TxtWfc), "style", NamOf(TxtEnt.TxtSty), "align", Pnt(TxtEnt.TxtAln)})
                    If TypeOf Ent Is AttributeDefinition Then
                        Dim AtdEnt As AttributeDefinition = DirectCast(Ent, AttributeDefinition)
                        KeyLst.AddRange({"tag", AtdEnt.AtdTag, "prompt", AtdEnt.AtdPmt, "constant", Flg(AtdEnt.AtdCon), "invisible", Flg(AtdEnt.AtdInv)})
                    ElseIf TypeOf Ent Is AttributeReference Then
                        Dim AtrEnt As AttributeReference = DirectCast(Ent, AttributeReference)
                        KeyLst.AddRange({"tag", AtrEnt.AtrTag, "invisible", Flg(AtrEnt.AtrInv)})
                    End If
                Case TypeOf Ent Is MText
                    Dim MtxEnt As MText = DirectCast(Ent, MText)
                    KeyLst.AddRange({"at", Pnt(MtxEnt.MtxLoc), "height", Num(MtxEnt.MtxHgt), "width", Num(MtxEnt.MtxWid), "rot", Num(MtxEnt.MtxRot),
                                     "attach", CInt(MtxEnt.MtxAtt).ToString(InvCul), "style", NamOf(MtxEnt.MtxSty), "text", MtxEnt.MtxCon})
                Case TypeOf Ent Is Solid
                    Dim SldEnt As Solid = DirectCast(Ent, Solid)
                    KeyLst.AddRange({"p1", Pnt(SldEnt.SldPts(0)), "p2", Pnt(SldEnt.SldPts(1)), "p3", Pnt(SldEnt.SldPts(2)), "p4", Pnt(SldEnt.SldPts(3))})
                Case TypeOf Ent Is Hatch
                    Dim HtcEnt As Hatch = DirectCast(Ent, Hatch)
                    KeyLst.AddRange({"pattern", HtcEnt.PatNam, "ptype", CInt(HtcEnt.PatTyp).ToString(InvCul), "angle", Num(HtcEnt.PatAng),
                                     "scale", Num(HtcEnt.PatScl), "double", Flg(HtcEnt.PatDbl), "assoc", Flg(HtcEnt.HtcAsc), "elev", Num(HtcEnt.HtcElv)})
                    For Each LopPts As List(Of Point2d) In HtcEnt.LopLst
                        KeyLst.AddRange({"loop", String.Join(";", LopPts.Select(Function(p) Num(p.X) & "," & Num(p.Y)))})
                    Next
                Case TypeOf Ent Is RasterImage
                    Dim ImgEnt As RasterImage = DirectCast(Ent, RasterImage)
                    KeyLst.AddRange({"def", DictPath(ImgEnt.ImgDef), "origin", Pnt(ImgEnt.ImgOrn.Origin), "u", Vec(ImgEnt.ImgOrn.Xaxis),
                                     "v", Vec(ImgEnt.ImgOrn.Yaxis)})
                Case TypeOf Ent Is Solid3d
                    Dim SldEnt As Solid3d = DirectCast(Ent, Solid3d)
                    KeyLst.AddRange({"origin", Pnt(SldEnt.BoxOrg), "a", Vec(SldEnt.BoxEdA), "b", Vec(SldEnt.BoxEdB), "c", Vec(SldEnt.BoxEdC),
                                     "changes", SldEnt.BoxChg.ToString(InvCul)})
                Case TypeOf Ent Is BlockReference
                    Dim RefEnt As BlockReference = DirectCast(Ent, BlockReference)
                    KeyLst.AddRange({"block", RefEnt.Name, "at", Pnt(RefEnt.InsPos), "scale", Num(RefEnt.InsScl.X) & "," & Num(RefEnt.InsScl.Y) & "," & Num(RefEnt.InsScl.Z),
                                     "rot", Num(RefEnt.InsRot)})
            End Select
            KeyLst.AddRange({"layer", If(Ent.EntLay.IsNull, "0", NamOf(Ent.EntLay)), "color", ClrTxt(Ent.EntClr), "ltype", If(Ent.EntLtp.IsNull, "ByLayer", NamOf(Ent.EntLtp)),
                             "lw", CInt(Ent.EntLwt).ToString(InvCul)})
            AddRec(OutTxt, EntKnd, Ent, KeyLst.ToArray())
            For Each LnkVal As String() In Ent.EntLnk
                OutTxt.Append("LINK").Append(Item("name", LnkVal(0))).Append(Item("desc", LnkVal(1))).Append(vbCrLf)
            Next
            If TypeOf Ent Is BlockReference Then
                For Each AttRef As AttributeReference In DirectCast(Ent, BlockReference).Attributes()
                    AddEnt(OutTxt, AttRef)
                Next
            End If
        End Sub

        Private Sub AddRec(OutTxt As StringBuilder, RecKnd As String, DbObj As DBObject, KeyVal As String(), Optional DatLst As List(Of TypedValue) = Nothing)
            OutTxt.Append(RecKnd).Append(Item("h", DbObj.Handle.ToString()))
            For KeyIdx As Integer = 0 To KeyVal.Length - 1 Step 2
                ' Empty values are the defaults and are left out, except names and text.
                If KeyVal(KeyIdx + 1) = "" AndAlso KeyVal(KeyIdx) <> "name" AndAlso KeyVal(KeyIdx) <> "text" Then Continue For
                OutTxt.Append(Item(KeyVal(KeyIdx), KeyVal(KeyIdx + 1)))
            Next
            If DatLst IsNot Nothing Then AddCodes(OutTxt, DatLst)
            OutTxt.Append(vbCrLf)
            If DbObj.XdtLst.Count > 0 Then
                OutTxt.Append("XDATA")
                AddCodes(OutTxt, DbObj.XdtLst)
                OutTxt.Append(vbCrLf)
            End If
        End Sub

        Private Sub AddCodes(OutTxt As StringBuilder, DatLst As List(Of TypedValue))
            For Each TypVal As TypedValue In DatLst
                Dim ValTxt As String
                Select Case DxfVal.KindOf(TypVal.TypeCode)
                    Case "P"c : ValTxt = Pnt(DirectCast(TypVal.Value, Point3d))
                    Case "D"c : ValTxt = Num(CDbl(TypVal.Value))
                    Case "B"c : ValTxt = Flg(CBool(TypVal.Value))
                    Case "O"c : ValTxt = DirectCast(TypVal.Value, ObjectId).Handle.ToString()
                    Case "S"c, "I"c, "L"c : ValTxt = Convert.ToString(TypVal.Value, InvCul)
                    Case Else
                        ValTxt = If(TypeOf TypVal.Value Is Byte(), BitConverter.ToString(DirectCast(TypVal.Value, Byte())).Replace("-", ""), CStr(TypVal.Value))
                        OutTxt.Append(" "c).Append(TypVal.TypeCode.ToString(InvCul)).Append("="c).Append(Quote(ValTxt))
                        Continue For
                End Select
                OutTxt.Append(" "c).Append(TypVal.TypeCode.ToString(InvCul)).Append("="c).Append(ValTxt)
            Next
        End Sub

        Private Function Item(KeyNam As String, ValTxt As String) As String
            Dim NedQut As Boolean = ValTxt = "" OrElse ValTxt.Any(Function(c) c = " "c OrElse c = """"c OrElse c = "="c OrElse c = vbTab OrElse AscW(c) < 32)
            Return " " & KeyNam & "=" & If(NedQut, Quote(ValTxt), ValTxt)
        End Function

        Private Function Quote(ValTxt As String) As String
            Dim OutTxt As New StringBuilder("""")
            For Each CurChr As Char In ValTxt
                If CurChr = """"c Then
                    OutTxt.Append("""""")
                ElseIf AscW(CurChr) < 32 Then
                    OutTxt.Append("{^").Append(AscW(CurChr).ToString("X2")).Append("}")
                Else
                    OutTxt.Append(CurChr)
                End If
            Next
            Return OutTxt.Append(""""c).ToString()
        End Function

        Private Function Num(Val As Double) As String
            Return Val.ToString("R", InvCul)
        End Function

        Private Function Flg(Val As Boolean) As String
            Return If(Val, "1", "0")
        End Function

        Private Function Pnt(Val As Point3d) As String
            Return Num(Val.X) & "," & Num(Val.Y) & "," & Num(Val.Z)
        End Function

        Private Function Vec(Val As Vector3d) As String
            Return Num(Val.X) & "," & Num(Val.Y) & "," & Num(Val.Z)
        End Function

        Private Function NamOf(Oid As ObjectId) As String
            Return If(Oid.IsNull, "", DirectCast(Oid.Stb.Obj, SymbolTableRecord).Name)
        End Function

        Private Function ClrTxt(ClrVal As Color) As String
            If ClrVal.IsByColor Then Return ClrVal.ColorValue.R & "," & ClrVal.ColorValue.G & "," & ClrVal.ColorValue.B
            Return ClrVal.ColorIndex.ToString(InvCul)
        End Function

        ''' <summary>Path of a dictionary entry below the named objects dictionary, e.g. ACAD_IMAGE_DICT/LOGO.</summary>
        Private Function DictPath(Oid As ObjectId) As String
            Dim PthLst As New List(Of String), CurOid As ObjectId = Oid
            Do While Not CurOid.IsNull AndAlso CurOid <> CurOid.Database.NodId
                Dim OwnDic As DBDictionary = TryCast(CurOid.Stb.Obj.OwnId.Stb?.Obj, DBDictionary)
                If OwnDic Is Nothing Then Return ""
                PthLst.Insert(0, OwnDic.NameAt(CurOid))
                CurOid = OwnDic.ObjectId
            Loop
            Return String.Join("/", PthLst)
        End Function

        ' ---- reading ----

        ''' <summary>One record: its kind and its key=value items in order.</summary>
        Private NotInheritable Class RecLin
            Friend Knd As String = ""
            Friend Itm As New List(Of KeyValuePair(Of String, String))
            Friend LinNum As Integer

            Friend Function Val(KeyNam As String, Optional DefVal As String = Nothing) As String
                For Each KeyPar As KeyValuePair(Of String, String) In Itm
                    If String.Equals(KeyPar.Key, KeyNam, StringComparison.OrdinalIgnoreCase) Then Return KeyPar.Value
                Next
                Return DefVal
            End Function

            Friend Function All(KeyNam As String) As List(Of String)
                Return Itm.Where(Function(k) String.Equals(k.Key, KeyNam, StringComparison.OrdinalIgnoreCase)).Select(Function(k) k.Value).ToList()
            End Function

            Friend Function Dbl(KeyNam As String, DefVal As Double) As Double
                Dim RawVal As String = Val(KeyNam)
                Return If(String.IsNullOrEmpty(RawVal), DefVal, Double.Parse(RawVal, NumberStyles.Float, InvCul))
            End Function

            Friend Function Bol(KeyNam As String, DefVal As Boolean) As Boolean
                Dim RawVal As String = Val(KeyNam)
                If String.IsNullOrEmpty(RawVal) Then Return DefVal
                Return RawVal = "1" OrElse RawVal.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse RawVal.Equals("yes", StringComparison.OrdinalIgnoreCase)
            End Function

            Friend Function Pt(KeyNam As String, DefVal As Point3d) As Point3d
                Dim RawVal As String = Val(KeyNam)
                Return If(String.IsNullOrEmpty(RawVal), DefVal, ParsePnt(RawVal))
            End Function

            Friend Function Vc(KeyNam As String, DefVal As Vector3d) As Vector3d
                Dim RawVal As String = Val(KeyNam)
                Return If(String.IsNullOrEmpty(RawVal), DefVal, ParsePnt(RawVal).GetAsVector())
            End Function

            Friend Function Hnd() As Long
                Dim RawVal As String = Val("h")
                Dim HndVal As Long = 0
                If String.IsNullOrEmpty(RawVal) OrElse Not Long.TryParse(RawVal, NumberStyles.HexNumber, InvCul, HndVal) Then Return 0
                Return HndVal
            End Function
        End Class

        Private Function ParsePnt(RawVal As String) As Point3d
            Dim CrdVal() As Double = RawVal.Split(","c).Select(Function(s) Double.Parse(s.Trim(), NumberStyles.Float, InvCul)).ToArray()
            Return New Point3d(CrdVal(0), If(CrdVal.Length > 1, CrdVal(1), 0), If(CrdVal.Length > 2, CrdVal(2), 0))
        End Function

        Private Function ParseLine(RawLin As String, LinNum As Integer) As RecLin
            Dim NewRec As New RecLin With {.LinNum = LinNum}, ChrIdx As Integer = 0, LinLen As Integer = RawLin.Length
            Dim SkpSpc = Sub()
                             Do While ChrIdx < LinLen AndAlso Char.IsWhiteSpace(RawLin(ChrIdx))
                                 ChrIdx += 1
                             Loop
                         End Sub
            SkpSpc()
            Dim KndSta As Integer = ChrIdx
            Do While ChrIdx < LinLen AndAlso Not Char.IsWhiteSpace(RawLin(ChrIdx))
                ChrIdx += 1
            Loop
            NewRec.Knd = RawLin.Substring(KndSta, ChrIdx - KndSta).ToUpperInvariant()
            Do
                SkpSpc()
                If ChrIdx >= LinLen Then Exit Do
                Dim KeySta As Integer = ChrIdx
                Do While ChrIdx < LinLen AndAlso RawLin(ChrIdx) <> "="c AndAlso Not Char.IsWhiteSpace(RawLin(ChrIdx))
                    ChrIdx += 1
                Loop
                Dim KeyNam As String = RawLin.Substring(KeySta, ChrIdx - KeySta), ValTxt As New StringBuilder
                If ChrIdx < LinLen AndAlso RawLin(ChrIdx) = "="c Then
                    ChrIdx += 1
                    If ChrIdx < LinLen AndAlso RawLin(ChrIdx) = """"c Then
                        ChrIdx += 1
                        Do While ChrIdx < LinLen
                            If RawLin(ChrIdx) = """"c Then
                                If ChrIdx + 1 < LinLen AndAlso RawLin(ChrIdx + 1) = """"c Then
                                    ValTxt.Append(""""c) : ChrIdx += 2
                                Else
                                    ChrIdx += 1 : Exit Do
                                End If
                            ElseIf RawLin(ChrIdx) = "{"c AndAlso ChrIdx + 4 < LinLen AndAlso RawLin(ChrIdx + 1) = "^"c AndAlso RawLin(ChrIdx + 4) = "}"c Then
                                ValTxt.Append(ChrW(Convert.ToInt32(RawLin.Substring(ChrIdx + 2, 2), 16))) : ChrIdx += 5
                            Else
                                ValTxt.Append(RawLin(ChrIdx)) : ChrIdx += 1
                            End If
                        Loop
                    Else
                        Do While ChrIdx < LinLen AndAlso Not Char.IsWhiteSpace(RawLin(ChrIdx))
                            ValTxt.Append(RawLin(ChrIdx)) : ChrIdx += 1
                        Loop
                    End If
                End If
                NewRec.Itm.Add(New KeyValuePair(Of String, String)(KeyNam, ValTxt.ToString()))
            Loop
            Return NewRec
        End Function

        ''' <summary>
        ''' Replaces the database's content with the file's. Names (layers, blocks, styles, image
        ''' definitions) and object handles in data are resolved once every line is read.
        ''' </summary>
        Friend Sub Read(Dbs As Database, FilNam As String)
            Dim RawLns() As String = IO.File.ReadAllLines(FilNam), RecLst As New List(Of RecLin)
            For LinIdx As Integer = 0 To RawLns.Length - 1
                Dim CutLin As String = RawLns(LinIdx).Trim()
                If CutLin = "" OrElse CutLin.StartsWith(";") Then Continue For
                If RecLst.Count = 0 AndAlso CutLin.StartsWith("AC", StringComparison.OrdinalIgnoreCase) AndAlso Not CutLin.Contains(" ") Then Continue For
                RecLst.Add(ParseLine(CutLin, LinIdx + 1))
            Next
            Dim WasLdg As Boolean = Dbs.Loading
            Dbs.Loading = True
            Try
                Dbs.BuildDefaults()
                Dim MaxHnd As Long = RecLst.Select(Function(r) r.Hnd()).DefaultIfEmpty(0).Max()
                If MaxHnd >= Dbs.HndSeed Then Dbs.HndSeed = MaxHnd + 1
                Dim PstAct As New List(Of Action), CurBlk As BlockTableRecord = Dbs.ObjOf(Of BlockTableRecord)(Dbs.ModSpcId),
                    LstObj As DBObject = Nothing, LstRef As BlockReference = Nothing
                For Each CurRec As RecLin In RecLst
                    Try
                        Select Case CurRec.Knd
                            Case "HEADER"
                                Dbs.PstMod = CurRec.Bol("pstylemode", True)
                            Case "REGAPP"
                                LstObj = TableRecord(Dbs, Dbs.RegAppTable, CurRec, Function() New RegAppTableRecord)
                            Case "LTYPE"
                                Dim LtpRec As LinetypeTableRecord = TableRecord(Dbs, Dbs.LinetypeTable, CurRec, Function() New LinetypeTableRecord)
                                LtpRec.LtpDsc = CurRec.Val("desc", LtpRec.LtpDsc) : LtpRec.DshTxt = CurRec.Val("pattern", LtpRec.DshTxt)
                                LstObj = LtpRec
                            Case "STYLE"
                                Dim StyRec As TextStyleTableRecord = TableRecord(Dbs, Dbs.TextStyleTable, CurRec, Function() New TextStyleTableRecord)
                                StyRec.StyFnt = CurRec.Val("font", StyRec.StyFnt) : StyRec.StyBig = CurRec.Val("bigfont", StyRec.StyBig)
                                StyRec.StySiz = CurRec.Dbl("size", StyRec.StySiz) : StyRec.StyXsc = CurRec.Dbl("xscale", StyRec.StyXsc)
                                StyRec.StyShp = CurRec.Bol("shape", StyRec.StyShp)
                                LstObj = StyRec
                            Case "LAYER"
                                Dim LayRec As LayerTableRecord = TableRecord(Dbs, Dbs.LayerTable, CurRec, Function() New LayerTableRecord)
                                LayRec.LayClr = ParseClr(CurRec.Val("color", "7"))
                                LayRec.LayLwt = CType(CInt(CurRec.Dbl("lw", -3)), LineWeight)
                                LayRec.LayOff = CurRec.Bol("off", False) : LayRec.LayFrz = CurRec.Bol("frozen", False)
                                LayRec.LayLck = CurRec.Bol("locked", False) : LayRec.LayPlt = CurRec.Bol("plot", True)
                                LayRec.LayPsn = CurRec.Val("pstyle", "Normal") : LayRec.LayDsc = CurRec.Val("desc", "")
                                LayRec.LayVpv = CurRec.Bol("vpdefault", False)
                                Dim TrsTxt As String = CurRec.Val("transp", "")
                                LayRec.LayTrs = If(TrsTxt = "", New Transparency(CByte(255)), New Transparency(CByte(CInt(TrsTxt))))
                                Dim LtpNam As String = CurRec.Val("ltype", "Continuous")
                                PstAct.Add(Sub() LayRec.LayLtp = LtypeId(Dbs, LtpNam, Dbs.LtpCntId))
                                LstObj = LayRec
                            Case "DICT"
                                Dim NewDic As DBDictionary = DictAt(Dbs, CurRec.Val("path", ""), CurRec.Hnd(), CurRec.Val("default") IsNot Nothing)
                                Dim DefKey As String = CurRec.Val("default")
                                If DefKey IsNot Nothing AndAlso TypeOf NewDic Is DictionaryWithDefaultDictionary Then
                                    PstAct.Add(Sub() If NewDic.Contains(DefKey) Then DirectCast(NewDic, DictionaryWithDefaultDictionary).DefOid = NewDic.GetAt(DefKey))
                                End If
                                LstObj = NewDic
                            Case "XRECORD"
                                Dim NewXrc As Xrecord = InDict(Of Xrecord)(Dbs, CurRec)
                                NewXrc.DatLst = Codes(Dbs, CurRec, PstAct)
                                LstObj = NewXrc
                            Case "IMAGEDEF"
                                Dim NewDef As RasterImageDef = InDict(Of RasterImageDef)(Dbs, CurRec)
                                NewDef.ImgFil = CurRec.Val("file", "") : NewDef.ImgLod = CurRec.Bol("loaded", True)
                                LstObj = NewDef
                            Case "BLOCK"
                                Dim BlkNam As String = CurRec.Val("name", "")
                                CurBlk = TableRecord(Dbs, Dbs.BlockTable, CurRec, Function() New BlockTableRecord)
                                CurBlk.BlkOrg = CurRec.Pt("origin", CurBlk.BlkOrg) : CurBlk.BlkCmt = CurRec.Val("comments", CurBlk.BlkCmt)
                                CurBlk.XrfPth = CurRec.Val("xref", CurBlk.XrfPth) : CurBlk.XrfOvl = CurRec.Bol("overlay", CurBlk.XrfOvl)
                                LstObj = CurBlk
                            Case "ENDBLOCK"
                                CurBlk = Dbs.ObjOf(Of BlockTableRecord)(Dbs.ModSpcId)
                            Case "XDATA"
                                If LstObj IsNot Nothing Then
                                    LstObj.XdtLst.AddRange(Codes(Dbs, CurRec, PstAct))
                                    For Each AppNam As String In LstObj.XdtLst.Where(Function(t) t.TypeCode = 1001).Select(Function(t) CStr(t.Value))
                                        If Not Dbs.RegAppTable.Has(AppNam) Then Dbs.RegAppTable.Add(New RegAppTableRecord With {.RecNam = AppNam})
                                    Next
                                End If
                            Case "LINK"
                                If TypeOf LstObj Is Entity Then
                                    DirectCast(LstObj, Entity).EntLnk.Add({CurRec.Val("name", ""), CurRec.Val("desc", "")})
                                End If
                            Case "ATTRIB"
                                If LstRef IsNot Nothing Then
                                    Dim NewAtt As New AttributeReference
                                    TextKeys(NewAtt, CurRec, Dbs, PstAct)
                                    NewAtt.AtrTag = CurRec.Val("tag", "") : NewAtt.AtrInv = CurRec.Bol("invisible", False)
                                    NewAtt.Adopt(Dbs)
                                    Dim AttOid As ObjectId = Dbs.AddObject(NewAtt, CurRec.Hnd())
                                    NewAtt.OwnId = LstRef.ObjectId
                                    LstRef.AttIds.Add(AttOid)
                                    EntityKeys(NewAtt, CurRec, Dbs, PstAct)
                                    LstObj = NewAtt
                                End If
                            Case Else
                                Dim NewEnt As Entity = MakeEntity(CurRec, Dbs, PstAct)
                                If NewEnt IsNot Nothing Then
                                    NewEnt.Adopt(Dbs)
                                    Dim EntOid As ObjectId = Dbs.AddObject(NewEnt, CurRec.Hnd())
                                    NewEnt.OwnId = CurBlk.ObjectId
                                    CurBlk.EntIds.Add(EntOid)
                                    EntityKeys(NewEnt, CurRec, Dbs, PstAct)
                                    LstObj = NewEnt
                                    If TypeOf NewEnt Is BlockReference Then LstRef = DirectCast(NewEnt, BlockReference)
                                End If
                        End Select
                    Catch ExcLin As System.Exception When Not TypeOf ExcLin Is AcRx.Exception
                        Throw New AcRx.Exception(AcRx.ErrorStatus.FilerError, "eFilerError: " & FilNam & " line " & CurRec.LinNum & ": " & ExcLin.Message)
                    End Try
                Next
                For Each PstOne As Action In PstAct
                    PstOne()
                Next
            Finally
                Dbs.Loading = WasLdg
            End Try
        End Sub

        ''' <summary>The record of that name (the default one, or a new one), with the file's handle when new.</summary>
        Private Function TableRecord(Of T As SymbolTableRecord)(Dbs As Database, SymTbl As SymbolTable, CurRec As RecLin, NewRec As Func(Of T)) As T
            Dim RecNam As String = CurRec.Val("name", "")
            If RecNam = "" Then Throw New FormatException("name= is missing")
            Dim OldRec As SymbolTableRecord = SymTbl.Find(RecNam)
            If OldRec IsNot Nothing Then Return DirectCast(OldRec, T)
            Dim AddRec As T = NewRec()
            AddRec.RecNam = RecNam
            Dim RecOid As ObjectId = Dbs.AddObject(AddRec, CurRec.Hnd())
            AddRec.OwnId = SymTbl.ObjectId
            SymTbl.RecIds.Add(RecOid)
            Return AddRec
        End Function

        ''' <summary>The dictionary at the path below the named objects dictionary, made with its parents when missing.</summary>
        Private Function DictAt(Dbs As Database, DicPth As String, FixHnd As Long, WthDef As Boolean) As DBDictionary
            Dim CurDic As DBDictionary = Dbs.NamedObjects, PthPrt() As String = DicPth.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            For PrtIdx As Integer = 0 To PthPrt.Length - 1
                If CurDic.Contains(PthPrt(PrtIdx)) Then
                    CurDic = DirectCast(CurDic.GetAt(PthPrt(PrtIdx)).Stb.Obj, DBDictionary)
                Else
                    Dim IsLst As Boolean = PrtIdx = PthPrt.Length - 1,
                        NewDic As DBDictionary = If(IsLst AndAlso WthDef, New DictionaryWithDefaultDictionary, New DBDictionary)
                    Dbs.AddObject(NewDic, If(IsLst, FixHnd, 0))
                    CurDic.SetAt(PthPrt(PrtIdx), NewDic)
                    CurDic = NewDic
                End If
            Next
            Return CurDic
        End Function

        ''' <summary>The object of that type at path=, an existing one (as the defaults made) or a new one.</summary>
        Private Function InDict(Of T As {DBObject, New})(Dbs As Database, CurRec As RecLin) As T
            Dim ObjPth As String = CurRec.Val("path", ""), CutPos As Integer = ObjPth.LastIndexOf("/"c)
            If ObjPth = "" Then Throw New FormatException("path= is missing")
            Dim OwnDic As DBDictionary = DictAt(Dbs, If(CutPos < 0, "", ObjPth.Substring(0, CutPos)), 0, False),
                EntKey As String = ObjPth.Substring(CutPos + 1)
            If OwnDic.Contains(EntKey) AndAlso TypeOf OwnDic.GetAt(EntKey).Stb.Obj Is T Then Return DirectCast(OwnDic.GetAt(EntKey).Stb.Obj, T)
            Dim NewObj As New T
            Dbs.AddObject(NewObj, CurRec.Hnd())
            OwnDic.SetAt(EntKey, NewObj)
            Return NewObj
        End Function

        ''' <summary>The record's numeric keys as typed values; object handles are resolved at the end.</summary>
        Private Function Codes(Dbs As Database, CurRec As RecLin, PstAct As List(Of Action)) As List(Of TypedValue)
            Dim ValLst As New List(Of TypedValue)
            For Each KeyPar As KeyValuePair(Of String, String) In CurRec.Itm
                Dim TypCod As Integer
                If Not Integer.TryParse(KeyPar.Key, NumberStyles.Integer, InvCul, TypCod) Then Continue For
                Select Case DxfVal.KindOf(TypCod)
                    Case "P"c : ValLst.Add(New TypedValue(TypCod, ParsePnt(KeyPar.Value)))
                    Case "D"c : ValLst.Add(New TypedValue(TypCod, Double.Parse(KeyPar.Value, NumberStyles.Float, InvCul)))
                    Case "S"c : ValLst.Add(New TypedValue(TypCod, Short.Parse(KeyPar.Value, InvCul)))
                    Case "I"c : ValLst.Add(New TypedValue(TypCod, Integer.Parse(KeyPar.Value, InvCul)))
                    Case "L"c : ValLst.Add(New TypedValue(TypCod, Long.Parse(KeyPar.Value, InvCul)))
                    Case "B"c : ValLst.Add(New TypedValue(TypCod, KeyPar.Value = "1" OrElse KeyPar.Value.Equals("true", StringComparison.OrdinalIgnoreCase)))
                    Case "O"c
                        Dim ValIdx As Integer = ValLst.Count, HndTxt As String = KeyPar.Value, CodVal As Integer = TypCod
                        ValLst.Add(New TypedValue(TypCod, ObjectId.Null))
                        PstAct.Add(Sub()
                                       Dim HndVal As Long, HndStb As DbStub = Nothing
                                       If Long.TryParse(HndTxt, NumberStyles.HexNumber, InvCul, HndVal) AndAlso Dbs.HndMap.TryGetValue(HndVal, HndStb) Then
                                           ValLst(ValIdx) = New TypedValue(CodVal, New ObjectId(HndStb))
                                       End If
                                   End Sub)
                    Case Else : ValLst.Add(New TypedValue(TypCod, KeyPar.Value))
                End Select
            Next
            Return ValLst
        End Function

        Private Function ParseClr(ClrTxt As String) As Color
            If ClrTxt.Contains(",") Then
                Dim RgbVal() As Byte = ClrTxt.Split(","c).Select(Function(s) CByte(Integer.Parse(s.Trim(), InvCul))).ToArray()
                Return Color.FromRgb(RgbVal(0), RgbVal(1), RgbVal(2))
            End If
            Select Case ClrTxt.ToUpperInvariant()
                Case "BYLAYER" : Return Color.FromColorIndex(ColorMethod.ByLayer, 256)
                Case "BYBLOCK" : Return Color.FromColorIndex(ColorMethod.ByBlock, 0)
            End Select
            Return Color.FromColorIndex(ColorMethod.ByAci, Short.Parse(ClrTxt, InvCul))
        End Function

        Private Function MakeEntity(CurRec As RecLin, Dbs As Database, PstAct As List(Of Action)) As Entity
            Select Case CurRec.Knd
                Case "LINE"
                    Return New Line(CurRec.Pt("from", Point3d.Origin), CurRec.Pt("to", Point3d.Origin))
                Case "CIRCLE"
                    Return New Circle(CurRec.Pt("center", Point3d.Origin), CurRec.Vc("normal", Vector3d.ZAxis), CurRec.Dbl("r", 1))
                Case "LWPOLYLINE"
                    Dim NewPly As New Polyline With {.PlyCls = CurRec.Bol("closed", False), .PlyElv = CurRec.Dbl("elev", 0), .PlyGen = CurRec.Bol("plinegen", False)}
                    For Each VtxTxt As String In CurRec.All("v")
                        Dim VtxVal() As Double = VtxTxt.Split(","c).Select(Function(s) Double.Parse(s.Trim(), NumberStyles.Float, InvCul)).ToArray()
                        NewPly.VtxLst.Add(New Point2d(VtxVal(0), VtxVal(1)))
                        NewPly.BlgLst.Add(If(VtxVal.Length > 2, VtxVal(2), 0))
                        NewPly.SwdLst.Add(If(VtxVal.Length > 3, VtxVal(3), 0))
                        NewPly.EwdLst.Add(If(VtxVal.Length > 4, VtxVal(4), If(VtxVal.Length > 3, VtxVal(3), 0)))
                    Next
                    Return NewPly
                Case "TEXT", "ATTDEF"
                    Dim NewTxt As DBText = If(CurRec.Knd = "TEXT", New DBText, New AttributeDefinition With {
                        .AtdTag = CurRec.Val("tag", ""), .AtdPmt = CurRec.Val("prompt", ""), .AtdCon = CurRec.Bol("constant", False), .AtdInv = CurRec.Bol("invisible", False)})
                    TextKeys(NewTxt, CurRec, Dbs, PstAct)
                    Return NewTxt
                Case "MTEXT"
                    Dim NewMtx As New MText With {.MtxLoc = CurRec.Pt("at", Point3d.Origin), .MtxHgt = CurRec.Dbl("height", 2.5), .MtxWid = CurRec.Dbl("width", 0),
                        .MtxRot = CurRec.Dbl("rot", 0), .MtxAtt = CType(CInt(CurRec.Dbl("attach", 1)), AttachmentPoint), .MtxCon = CurRec.Val("text", "")}
                    Dim StyNam As String = CurRec.Val("style", "Standard")
                    PstAct.Add(Sub() NewMtx.MtxSty = StyleId(Dbs, StyNam))
                    Return NewMtx
                Case "SOLID"
                    Dim SldPt1 As Point3d = CurRec.Pt("p1", Point3d.Origin), SldPt3 As Point3d = CurRec.Pt("p3", Point3d.Origin)
                    Return New Solid(SldPt1, CurRec.Pt("p2", SldPt1), SldPt3, CurRec.Pt("p4", SldPt3))
                Case "HATCH"
                    Dim NewHtc As New Hatch With {.PatNam = CurRec.Val("pattern", "SOLID"), .PatTyp = CType(CInt(CurRec.Dbl("ptype", 1)), HatchPatternType),
                        .PatAng = CurRec.Dbl("angle", 0), .PatScl = CurRec.Dbl("scale", 1), .PatDbl = CurRec.Bol("double", False),
                        .HtcAsc = CurRec.Bol("assoc", False), .HtcElv = CurRec.Dbl("elev", 0)}
                    For Each LopTxt As String In CurRec.All("loop")
                        NewHtc.LopLst.Add(LopTxt.Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) ParsePnt(p)).Select(Function(p) New Point2d(p.X, p.Y)).ToList())
                    Next
                    Return NewHtc
                Case "IMAGE"
                    Dim NewImg As New RasterImage With {.ImgOrn = New CoordinateSystem3d(CurRec.Pt("origin", Point3d.Origin), CurRec.Vc("u", Vector3d.XAxis), CurRec.Vc("v", Vector3d.YAxis))}
                    Dim DefPth As String = CurRec.Val("def", "")
                    PstAct.Add(Sub() NewImg.ImgDef = PathId(Dbs, DefPth))
                    Return NewImg
                Case "3DSOLID"
                    Return New Solid3d With {.BoxOrg = CurRec.Pt("origin", Point3d.Origin), .BoxEdA = CurRec.Vc("a", New Vector3d(0, 0, 0)),
                        .BoxEdB = CurRec.Vc("b", New Vector3d(0, 0, 0)), .BoxEdC = CurRec.Vc("c", New Vector3d(0, 0, 0)), .BoxChg = CInt(CurRec.Dbl("changes", 1))}
                Case "INSERT"
                    Dim SclVal() As Double = CurRec.Val("scale", "1").Split(","c).Select(Function(s) Double.Parse(s.Trim(), NumberStyles.Float, InvCul)).ToArray()
                    Dim NewRef As New BlockReference(CurRec.Pt("at", Point3d.Origin), ObjectId.Null) With {.InsRot = CurRec.Dbl("rot", 0),
                        .InsScl = New Scale3d(SclVal(0), If(SclVal.Length > 1, SclVal(1), SclVal(0)), If(SclVal.Length > 2, SclVal(2), SclVal(0)))}
                    Dim BlkNam As String = CurRec.Val("block", "")
                    PstAct.Add(Sub()
                                   If Not Dbs.BlockTable.Has(BlkNam) Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidBlockName, "eInvalidBlockName: " & BlkNam & " (line " & CurRec.LinNum & ")")
                                   NewRef.BlkId = Dbs.BlockTable(BlkNam)
                                   If NewRef.BlkId = NewRef.OwnId Then Throw New AcRx.Exception(AcRx.ErrorStatus.InvalidBlockName, "eSelfReference: block " & BlkNam & " inserted into itself (line " & CurRec.LinNum & "); end the block with ENDBLOCK")
                               End Sub)
                    Return NewRef
            End Select
            Return Nothing
        End Function

        Private Sub TextKeys(NewTxt As DBText, CurRec As RecLin, Dbs As Database, PstAct As List(Of Action))
            NewTxt.TxtPos = CurRec.Pt("at", Point3d.Origin) : NewTxt.TxtAln = CurRec.Pt("align", NewTxt.TxtPos)
            NewTxt.TxtHgt = CurRec.Dbl("height", 2.5) : NewTxt.TxtStr = CurRec.Val("text", "")
            NewTxt.TxtRot = CurRec.Dbl("rot", 0) : NewTxt.TxtWfc = CurRec.Dbl("wfactor", 1)
            Dim StyNam As String = CurRec.Val("style", "Standard")
            PstAct.Add(Sub() NewTxt.TxtSty = StyleId(Dbs, StyNam))
        End Sub

        ''' <summary>Layer (made when missing), linetype, color, lineweight.</summary>
        Private Sub EntityKeys(NewEnt As Entity, CurRec As RecLin, Dbs As Database, PstAct As List(Of Action))
            NewEnt.EntClr = ParseClr(CurRec.Val("color", "256"))
            NewEnt.EntLwt = CType(CInt(CurRec.Dbl("lw", -1)), LineWeight)
            Dim LayNam As String = CurRec.Val("layer", "0"), LtpNam As String = CurRec.Val("ltype", "ByLayer")
            PstAct.Add(Sub()
                           If Not Dbs.LayerTable.Has(LayNam) Then
                               Dim NewLay As New LayerTableRecord With {.RecNam = LayNam}
                               NewLay.OwnId = Dbs.LayTblId
                               Dbs.LayerTable.RecIds.Add(Dbs.AddObject(NewLay))
                           End If
                           NewEnt.EntLay = Dbs.LayerTable(LayNam)
                           NewEnt.EntLtp = LtypeId(Dbs, LtpNam, Dbs.LtpLayId)
                       End Sub)
        End Sub

        ''' <summary>The linetype; one that the file lacks is loaded from the standard definitions when it is one of them.</summary>
        Private Function LtypeId(Dbs As Database, LtpNam As String, DefOid As ObjectId) As ObjectId
            If Not Dbs.LinetypeTable.Has(LtpNam) Then
                Try
                    Dbs.LoadLineTypeFile(LtpNam, "acad.lin")
                Catch ExcLtp As AcRx.Exception
                    Return DefOid
                End Try
            End If
            Return Dbs.LinetypeTable(LtpNam)
        End Function

        Private Function StyleId(Dbs As Database, StyNam As String) As ObjectId
            Return If(Dbs.TextStyleTable.Has(StyNam), Dbs.TextStyleTable(StyNam), Dbs.StyStdId)
        End Function

        Private Function PathId(Dbs As Database, ObjPth As String) As ObjectId
            Dim CurDic As DBDictionary = Dbs.NamedObjects, CurOid As ObjectId = ObjectId.Null
            For Each PthPrt As String In ObjPth.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                If CurDic Is Nothing OrElse Not CurDic.Contains(PthPrt) Then Return ObjectId.Null
                CurOid = CurDic.GetAt(PthPrt)
                CurDic = TryCast(CurOid.Stb.Obj, DBDictionary)
            Next
            Return CurOid
        End Function

    End Module

End Namespace
