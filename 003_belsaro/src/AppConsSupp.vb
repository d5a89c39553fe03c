' Builds AutoCAD drawing content and reads drawing and session facts: entity creators, table and
' dictionary lookups, editor-bound queries, xdata access, extents and point-list geometry, and a
' Windows metafile importer. The Add functions open nothing themselves. They append to a block
' record the caller has open for write and register through the active database's top transaction,
' so a transaction must already be running. ImportWMF drives the longest path. WmfExtract
' enumerates the metafile, MetaFileCallBack turns records into text entries using the shared Wmf
' fields, and ImportWMF parses those entries back into lines, solids, hatches and MText through
' the Add functions and the geometry helpers.
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Partial Public Module AppConsSupp
    ''' <summary>
    ''' Registry root that RegGetValue prefixes to the application and group names to build a full
    ''' key path.
    ''' </summary>
    Public RegBas As String = "HKEY_CURRENT_USER\Software\AlreMex\"

    ''' <summary>
    ''' These follow the active document: each read gives its database, its editor and the top
    ''' transaction of its database, or Nothing when no document is open (ActTrn also when no
    ''' transaction is).
    ''' </summary>
    Public ReadOnly Property ActDbs As Database
        Get
            Return DocumentManager.MdiActiveDocument?.Database
        End Get
    End Property
    Public ReadOnly Property ActEdt As Editor
        Get
            Return DocumentManager.MdiActiveDocument?.Editor
        End Get
    End Property
    Public ReadOnly Property ActTrn As Transaction
        Get
            Return DocumentManager.MdiActiveDocument?.Database.TransactionManager.TopTransaction
        End Get
    End Property

    ''' <summary>
    ''' Drawing state shared by WmfExtract and MetaFileCallBack during enumeration: current
    ''' alignment code, colour, pen position, pen width, font, running extents and the output list.
    ''' Only the list and the extents are reset for each file. Colour, position, font and alignment
    ''' carry over from the previous import until records replace them.
    ''' </summary>
    Private WmfAli As String = ""
    Private WmfCol As Long
    Private WmfPos As System.Drawing.Point
    Private WmfWid As Integer
    Private WmfInv As Boolean = True
    Private WmfLst As New List(Of String)
    Private WmfFnt As System.Drawing.Font
    Private WmfExt As New Extents3d

    Public Const xlDiagonalDown As Integer = 5
    Public Const xlDiagonalUp As Integer = 6
    Public Const xlEdgeBottom As Integer = 9
    Public Const xlEdgeLeft As Integer = 7
    Public Const xlEdgeRight As Integer = 10
    Public Const xlEdgeTop As Integer = 8
    Public Const xlInsideHorizontal As Integer = 12
    Public Const xlInsideVertical As Integer = 11
    Public Const xlVAlignBottom As Integer = -4107
    Public Const xlVAlignCenter As Integer = -4108
    Public Const xlVAlignDistributed As Integer = -4117
    Public Const xlVAlignJustify As Integer = -4130
    Public Const xlVAlignTop As Integer = -4160
    Public Const xlHAlignCenter As Integer = -4108
    Public Const xlHAlignCenterAcrossSelection As Integer = 7
    Public Const xlHAlignDistributed As Integer = -4117
    Public Const xlHAlignFill As Integer = 5
    Public Const xlHAlignGeneral As Integer = 1
    Public Const xlHAlignJustify As Integer = -4130
    Public Const xlHAlignLeft As Integer = -4131
    Public Const xlHAlignRight As Integer = -4152
    Public Const xlRotationTextVerticalCharHorizontal As Integer = -4128
    Public Const xlTickLabelOrientationAutomatic As Integer = -4105
    Public Const xlTickLabelOrientationDownward As Integer = -4170
    Public Const xlTickLabelOrientationHorizontal As Integer = -4128
    Public Const xlTickLabelOrientationUpward As Integer = -4171
    Public Const xlTickLabelOrientationVertical As Integer = -4166
    Public Const xlContinuous As Integer = 1
    Public Const xlDash As Integer = -4115
    Public Const xlDashDot As Integer = 4
    Public Const xlDashDotDot As Integer = 5
    Public Const xlDot As Integer = -4118
    Public Const xlDouble As Integer = -4119
    Public Const xlSlantDashDot As Integer = 13
    Public Const xlLineStyleNone As Integer = -4142
    Public Const xlThin As Integer = 2
    Public Const xlHairline As Integer = 1
    Public Const xlMedium As Integer = -4138
    Public Const xlThick As Integer = 4
    Public Const xlPatternNone As Integer = -4142
    Public Const xlPatternGray75 As Integer = -4126
    Public Const xlPatternGray50 As Integer = -4125
    Public Const xlPatternGray25 As Integer = -4124
    Public Const xlPatternGray16 As Integer = 17
    Public Const xlPatternGray8 As Integer = 18
    Public Const xlPatternHorizontal As Integer = -4128
    Public Const xlPatternVertical As Integer = -4166
    Public Const xlPatternDown As Integer = -4121
    Public Const xlPatternUp As Integer = -4162
    Public Const xlPatternChecker As Integer = 9
    Public Const xlPatternSemiGray75 As Integer = 10
    Public Const xlPatternLightHorizontal As Integer = 11
    Public Const xlPatternLightVertical As Integer = 12
    Public Const xlPatternLightDown As Integer = 13
    Public Const xlPatternLightUp As Integer = 14
    Public Const xlPatternGrid As Integer = 15
    Public Const xlPatternCrissCross As Integer = 16
    Public Const xlPatternSolid As Integer = 1
    Public Const xlPatternAutomatic As Integer = -4105
    Public Const xlCalculationManual As Integer = -4135
    Public Const xlCalculationAutomatic As Integer = -4105

    ''' <summary>
    ''' Center and radius are used as given, with the normal fixed to world Z. As in every Add
    ''' function here, SpcRec must already be open for write and a top transaction must exist.
    ''' </summary>
    Public Function AddCircle(SpcRec As BlockTableRecord, CenPnt As Point3d, RadVal As Double) As ObjectId
        Dim TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction,
            CirClc As New Circle

        CirClc.SetDatabaseDefaults()
        CirClc.Center = CenPnt
        CirClc.Radius = RadVal
        CirClc.Normal = New Vector3d(0, 0, 1)
        SpcRec.AppendEntity(CirClc)
        TrnCad.AddNewlyCreatedDBObject(CirClc, True)
        Return CirClc.ObjectId
    End Function

    ''' <summary>
    ''' The points become a closed lightweight polyline, with Z dropped, that serves as the single
    ''' hatch boundary. RetPln both makes the hatch associative and keeps that boundary; when it is
    ''' False the boundary is erased after evaluation.
    ''' </summary>
    Public Function AddHatch(SpcRec As BlockTableRecord, PntLst As List(Of Point3d), UsePat As String, UseScl As Double, UseAng As Double, UseDbl As Boolean, Optional RetPln As Boolean = False) As Hatch
        Dim TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction,
            HtcPly As New Polyline(PntLst.Count), NewHtc As Hatch

        HtcPly.SetDatabaseDefaults()
        For Idx As Integer = 0 To PntLst.Count - 1
            HtcPly.AddVertexAt(Idx, New Point2d(PntLst(Idx).X, PntLst(Idx).Y), 0, 0, 0)
        Next
        HtcPly.Closed = True
        SpcRec.AppendEntity(HtcPly)
        TrnCad.AddNewlyCreatedDBObject(HtcPly, True)

        NewHtc = New Hatch()
        NewHtc.SetDatabaseDefaults()
        NewHtc.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
        ' Angle and scale apply only to non-SOLID patterns and only when positive, so 0 keeps the
        ' pattern defaults. An angle of 45 becomes about 0.785 radians through ToRadians.
        If UsePat <> "SOLID" AndAlso UseAng > 0 Then
            NewHtc.PatternAngle = ToRadians(UseAng)
        End If
        NewHtc.PatternDouble = UseDbl
        If UsePat <> "SOLID" AndAlso UseScl > 0 Then NewHtc.PatternScale = UseScl
        ' SetHatchPattern runs again after the angle and scale change so that the pattern
        ' definition picks them up.
        NewHtc.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
        ' The hatch must be in the database before Associative is set and the loop is appended
        ' from the boundary's ObjectId.
        SpcRec.AppendEntity(NewHtc)
        TrnCad.AddNewlyCreatedDBObject(NewHtc, True)
        NewHtc.Associative = RetPln
        NewHtc.AppendLoop(HatchLoopTypes.Default, ToCollection(HtcPly.ObjectId))
        Try
            ' Evaluation failures, such as those from a degenerate boundary, are swallowed and the
            ' hatch is still returned.
            NewHtc.EvaluateHatch(True)
        Catch ExcSub1 As Exception

        End Try
        If Not RetPln Then HtcPly.Erase()

        Return NewHtc
    End Function

    Public Function AddImage(BlkRec As BlockTableRecord, ImgDef As RasterImageDef, InsPnt As Point3d, UseWid As Double, UseHgt As Double) As RasterImage
        Dim TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction,
         XrfIms As New RasterImage()

        XrfIms.SetDatabaseDefaults(ActDbs)
        XrfIms.ImageDefId = ImgDef.ObjectId
        ' The size lives in the orientation's U and V vectors. Their lengths set the width along X
        ' and the height along Y in drawing units, starting from the lower-left corner at InsPnt.
        XrfIms.Orientation = New CoordinateSystem3d(InsPnt, New Vector3d(UseWid, 0, 0), New Vector3d(0, UseHgt, 0))
        BlkRec.AppendEntity(XrfIms)
        TrnCad.AddNewlyCreatedDBObject(XrfIms, True)
        ' AssociateRasterDef runs after the image is in the database so that the link to ImgDef is
        ' recorded.
        XrfIms.AssociateRasterDef(ImgDef)

        Return XrfIms
    End Function

    Public Function AddLine(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d) As ObjectId
        Dim LinObj As ObjectId = ObjectId.Null,
            TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction

        ' The ObjectId is read inside the Using block; callers reopen the line through it, as
        ' ImportWMF does.
        Using LinCad As New Line(BegPnt, EndPnt)
            LinCad.SetDatabaseDefaults()
            SpcRec.AppendEntity(LinCad)
            TrnCad.AddNewlyCreatedDBObject(LinCad, True)
            LinObj = LinCad.ObjectId
        End Using
        Return LinObj
    End Function

    Public Function AddLwPolyline(SpcRec As BlockTableRecord, PntLst As List(Of Point3d), Optional BulLst As List(Of Double) = Nothing) As Polyline
        Dim NewPly As Polyline

        ' Fewer than two points gives Nothing and adds no entity.
        If PntLst.Count > 1 Then
            Dim TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction,
             IsCls As Boolean = False

            ' A last point equal to the first is removed from the caller's own list, and the
            ' polyline is flagged closed instead. Five points forming a square with the start
            ' repeated become four vertices with Closed True.
            If PntLst(0).Equals(PntLst(PntLst.Count - 1)) Then
                PntLst.RemoveAt(PntLst.Count - 1)
                IsCls = True
            End If

            ' A missing or empty bulge list is replaced by zeros, one per vertex. A supplied list
            ' must hold at least as many entries as there are points.
            If BulLst Is Nothing Then
                SetValues(BulLst, PntLst.Count)
            ElseIf BulLst.Count = 0 Then
                SetValues(BulLst, PntLst.Count)
            End If

            NewPly = New Polyline(PntLst.Count)
            NewPly.SetDatabaseDefaults()
            For CutVtx = 0 To PntLst.Count - 1
                NewPly.AddVertexAt(CutVtx, To2D(PntLst(CutVtx)), BulLst(CutVtx), 0, 0)
            Next
            NewPly.Closed = IsCls
            ' Only the first point's Z is kept, as the shared elevation. Plinegen keeps linetype
            ' dashes continuous across vertices.
            NewPly.Elevation = PntLst(0).Z
            NewPly.Plinegen = True
            SpcRec.AppendEntity(NewPly)
            TrnCad.AddNewlyCreatedDBObject(NewPly, True)
        Else
            NewPly = Nothing
        End If

        Return NewPly
    End Function

    Public Function AddMtext(SpcRec As BlockTableRecord, InsPnt As Point3d, RotAng As Double, AttPnt As AttachmentPoint, ConStr As String) As ObjectId
        Dim NewMtx As ObjectId = ObjectId.Null,
            TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction

        Using MtxCad As New MText
            MtxCad.SetDatabaseDefaults()
            MtxCad.Location = InsPnt
            MtxCad.Rotation = RotAng
            MtxCad.Attachment = AttPnt
            ' SetContents chooses RTF or plain contents; empty text leaves the MText blank.
            SetContents(MtxCad, ConStr)
            SpcRec.AppendEntity(MtxCad)
            TrnCad.AddNewlyCreatedDBObject(MtxCad, True)
            NewMtx = MtxCad.ObjectId
        End Using

        Return NewMtx
    End Function

    Public Function AddSolid(SpcRec As BlockTableRecord, PntLst As List(Of Point3d)) As Solid
        Dim TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction,
            SldCat As Solid

        ' A three-point list gets its first point appended, which also changes the caller's list,
        ' so the solid becomes a triangle.
        If PntLst.Count = 3 Then PntLst.Add(PntLst(0))
        ' Solid vertices run in a crossed order. Swapping the third and fourth list entries lets
        ' callers pass points in perimeter order: Points2D's LL, UL, UR, LR becomes Solid(LL, UL,
        ' LR, UR).
        SldCat = New Solid(PntLst(0), PntLst(1), PntLst(3), PntLst(2))
        SldCat.SetDatabaseDefaults()
        SpcRec.AppendEntity(SldCat)
        TrnCad.AddNewlyCreatedDBObject(SldCat, True)

        Return SldCat
    End Function

    Public Sub EmptyContents(ByRef BlkRec As BlockTableRecord, Optional MatTyp As List(Of String) = Nothing)
        ' Each entity is opened for write through the top transaction, whether it matches or not.
        ' With MatTyp Nothing every entity is erased. Otherwise only entities whose .NET class
        ' name, such as "Line" or "Polyline", is in the list are erased, compared
        ' case-sensitively.
        Using BlkEnu As BlockTableRecordEnumerator = BlkRec.GetEnumerator
            Do While BlkEnu.MoveNext
                Dim SelOid As ObjectId = BlkEnu.Current,
                    DelOby As Boolean = True,
                    DelEnt As Entity = DirectCast(SelOid.GetObject(OpenMode.ForWrite), Entity)
                If MatTyp IsNot Nothing Then
                    If Not MatTyp.Contains(DelEnt.GetType.Name) Then DelOby = False
                End If
                If DelOby Then
                    DelEnt.Erase()
                    DelEnt.Dispose()
                End If
            Loop
        End Using
    End Sub

    Public Sub MoveToBottom(ByRef BlkRec As BlockTableRecord, ObjOid As ObjectId)
        ' The draw order table is opened for write through the top transaction, and the single
        ' object is moved behind everything else in the block.
        DirectCast(BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite), DrawOrderTable).MoveToBottom(ToCollection(ObjOid))
    End Sub

    Public Function ClosestACI(ChkCol As System.Drawing.Color) As Integer
        Dim CutNdx As Integer

        ' Pure black is special-cased to index 7 instead of going to LookUpAci; every other colour
        ' gets the nearest index from the lookup.
        If ChkCol.R = 0 AndAlso ChkCol.G = 0 AndAlso ChkCol.B = 0 Then
            CutNdx = 7
        Else
            CutNdx = EntityColor.LookUpAci(ChkCol.R, ChkCol.G, ChkCol.B)
        End If
        Return CutNdx
    End Function

    Public Function ImageLoad(DatBas As Database, ImgFil As String, Optional OvrNam As String = "") As RasterImageDef
        Dim TrnCad As Transaction = DatBas.TransactionManager.TopTransaction,
            DtcOid As ObjectId = RasterImageDef.GetImageDictionary(DatBas),
            RtnDef As RasterImageDef

        ' The image dictionary is created when the database has none, so the lookups below always
        ' find a dictionary.
        If DtcOid.IsNull Then DtcOid = RasterImageDef.CreateImageDictionary(DatBas)
        Using ImgDic As DBDictionary = DirectCast(DtcOid.GetObject(OpenMode.ForWrite), DBDictionary)
            ' The key is the uppercased file name without its extension, so "C:\img\logo.png"
            ' gives "LOGO". A valid OvrNam replaces it verbatim, without uppercasing.
            Dim ImgNam As String = UCase(System.IO.Path.GetFileNameWithoutExtension(ImgFil))

            ImgNam = CStr(IIf(IsValid(OvrNam), OvrNam, ImgNam))
            Dim CutDef As RasterImageDef = Nothing,
                RefDef As ObjectId = ObjectId.Null

            ' An existing entry is reused as is and opened for write, even if its source file
            ' differs from ImgFil. Nothing is reloaded.
            If ImgDic.Contains(ImgNam) Then
                RefDef = ImgDic.GetAt(ImgNam)
                CutDef = DirectCast(RefDef.GetObject(OpenMode.ForWrite), RasterImageDef)
                RtnDef = CutDef
            Else
                CutDef = New RasterImageDef() With {
                    .SourceFileName = ImgFil
                }
                ' A new definition is stored in the dictionary, loaded from SourceFileName and
                ' then registered with DatBas's top transaction.
                RefDef = ImgDic.SetAt(ImgNam, CutDef)
                CutDef.Load()
                TrnCad.AddNewlyCreatedDBObject(CutDef, True)
                RtnDef = CutDef
            End If
        End Using

        Return RtnDef
    End Function

    Public Function LayerAdd(ByRef DatBas As Database, LayNam As String, Optional LayCol As Integer = -1) As ObjectId
        ' Layer zero is both the starting value and the not-found sentinel, so empty names,
        ' invalid names and failed creations all return layer 0.
        Dim LayOid As ObjectId = DatBas.LayerZero()
        If Not String.IsNullOrEmpty(LayNam) Then
            Using LayTbl As LayerTable = DirectCast(DatBas.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)
                For Each LasOid In LayTbl
                    Using LtrCad As LayerTableRecord = DirectCast(LasOid.GetObject(OpenMode.ForRead), LayerTableRecord)
                        ' Names match case-insensitively, so "walls" finds an existing "WALLS".
                        If LtrCad.Name.ToUpper = LayNam.ToUpper Then
                            LayOid = LasOid
                            Exit For
                        End If
                    End Using
                Next
                ' A request for "0" also lands here, because its match equals the sentinel. The
                ' Add below then throws on the duplicate, the catch ignores it, and layer 0 is
                ' still returned.
                If LayOid = DatBas.LayerZero Then
                    Try
                        ' ValidateSymbolName raises for names with illegal characters, which skips
                        ' creation and keeps layer 0.
                        SymbolUtilityServices.ValidateSymbolName(LayNam, False)
                        Using LtrCad As New LayerTableRecord()
                            LtrCad.Name = LayNam
                            LayTbl.UpgradeOpen()
                            LayTbl.Add(LtrCad)
                            ' The record is registered through ActTrn, the active document's top
                            ' transaction, not through DatBas's own transaction manager.
                            ActTrn.AddNewlyCreatedDBObject(LtrCad, True)
                            ' The default LayCol of -1 leaves the new layer's colour unset; any
                            ' other value is used as an ACI index.
                            If LayCol > -1 Then LtrCad.Color = Color.FromColorIndex(ColorMethod.ByAci, CShort(LayCol))
                            LayOid = LtrCad.ObjectId
                        End Using
                    Catch ExcSub1 As Exception
                        '-- Ignore
                    End Try
                End If
            End Using
        End If
        Return LayOid
    End Function

    Public Function LtypeAdd(ByRef DatBas As Database, LtpNam As String) As ObjectId
        Dim TrnCad As Transaction = DatBas.TransactionManager.TopTransaction

        Using LtpTbl As LinetypeTable = DirectCast(DatBas.LinetypeTableId.GetObject(OpenMode.ForRead), LinetypeTable)
            ' Continuous is the fallback for empty names and for linetypes that cannot be found or
            ' loaded.
            Dim RtnOid As ObjectId = LtpTbl("Continuous")
            If IsValid(LtpNam) Then
                ' StripSpecial runs with no kept characters, so "Dash-Dot" is looked up and loaded
                ' as "DashDot". Names that rely on underscores or hyphens change the same way.
                LtpNam = StripSpecial(LtpNam)
                If Not LtpTbl.Has(LtpNam) Then
                    Try
                        ' Loading from ACAD.LIN can fail for unknown names. The error is ignored,
                        ' and the second Has test decides the result.
                        DatBas.LoadLineTypeFile(LtpNam, "ACAD.LIN")
                    Catch ExcSub1 As Exception
                        '-- Ignore
                    End Try
                End If
                If LtpTbl.Has(LtpNam) Then RtnOid = LtpTbl(LtpNam)
            End If
            Return RtnOid
        End Using
    End Function

    Public Function StyleDictionary(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As Dictionary(Of String, ObjectId)
        ' Keys are uppercased and the comparer also ignores case, so lookups work in any letter
        ' case.
        Dim RtnDic As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase),
            DtbOid As ObjectId = DatBas.TextStyleTableId,
            TxtTbl As TextStyleTable = CType(DtbOid.GetObject(OpenMode.ForRead), TextStyleTable)

        For Each TsrObj As ObjectId In TxtTbl
            Dim TsrCad As TextStyleTableRecord = CType(TsrObj.GetObject(OpenMode.ForRead), TextStyleTableRecord)
            ' Erased records, shape-file styles and nameless entries are skipped.
            If TsrCad.IsErased = False AndAlso TsrCad.IsShapeFile = False AndAlso IsValid(TsrCad.Name) Then
                Dim AddDic As Boolean = True

                ' Xref-dependent styles have "|" in their names and are left out unless IncXrf is
                ' True.
                If InStr(TsrCad.Name, "|") > 0 And IncXrf = False Then AddDic = False
                If AddDic Then RtnDic.Add(TsrCad.Name.ToUpper(), TsrObj)
            End If
        Next

        Return RtnDic
    End Function

    Public Function BitDepth(CurEdt As Editor) As Short
        ' Pointer size in bits: 64 in a 64-bit process and 32 in a 32-bit one.
        Return CShort(Marshal.SizeOf(GetType(IntPtr)) * 8)
    End Function

    <Extension()>
    Public Sub EchoString(CurEdt As Editor, Prompt As String, Optional EndRet As Boolean = True)
        ' The leading CR returns to the start of the command line. With EndRet False the text ends
        ' with CR instead of LF, so the next message overwrites this one, which suits progress
        ' text.
        Dim OutStr As String = CStr(IIf(EndRet, vbCr & Prompt & vbLf, vbCr & Prompt & vbCr))
        CurEdt.WriteMessage(OutStr)
    End Sub

    Public Function FullName(CurEdt As Editor) As String
        ' DWGPREFIX is the folder and DWGNAME the file name of the current drawing.
        Return CStr(GetSystemVariable("DWGPREFIX") & GetSystemVariable("DWGNAME"))
    End Function

    Public Function HasImages(CurEdt As Editor) As Boolean
        ' Returns True as soon as the image dictionary exists, even if it holds no definitions.
        Return Not RasterImageDef.GetImageDictionary(DocumentManager.MdiActiveDocument.Database).IsNull
    End Function

    Public Function Prefix(CurEdt As Editor) As String
        Dim RtnStr As String = ""

        ' DWGTITLED is 1 once the drawing has a name on disk. Unnamed drawings fall back to the
        ' user's documents folder plus a separator.
        If GetSystemVariable("DWGTITLED") = 1 Then
            RtnStr = CStr(GetSystemVariable("DWGPREFIX"))
        Else
            RtnStr = CStr(GetSystemVariable("MYDOCUMENTSPREFIX") & IO.Path.DirectorySeparatorChar)
        End If
        Return RtnStr
    End Function

    Public Function ProductKeyFull(CurEdt As Editor) As String
        Return HostApplicationServices.Current.MachineRegistryProductRootKey
    End Function

    Public Function SupportPath(CurEdt As Editor) As String
        ' ACADPREFIX lists support folders separated by semicolons. Every trailing semicolon is
        ' stripped so that splitting the list leaves no empty final entry.
        Dim CutStr As String = CStr(GetSystemVariable("ACADPREFIX"))
        While CutStr.EndsWith(";")
            CutStr = CutStr.Substring(0, CutStr.Length - 1)
        End While
        Return CutStr
    End Function

    Public Function VersionNum(CurEdt As Editor) As Single
        ' The result is the major version plus a tenth of the minor version, so 24 and 1 give
        ' 24.1, and a minor of 10 or more adds a whole unit. Formatting to one decimal and parsing
        ' back clears the float noise of Minor * 0.1, and both steps use the current culture.
        Dim RtnVal As Single = 0,
            CadVer As System.Version = Autodesk.AutoCAD.ApplicationServices.Core.Application.Version,
            TopSin As Single = CadVer.Major,
            DotSin As Single = CadVer.Minor * 0.1

        RtnVal = TopSin + DotSin
        Return ToSingle(RtnVal.ToString("0.0"))
    End Function

    <Extension()>
    Public Function XdataGet(PrcEnt As Entity, AppNam As String, ByRef RetTyp As Array, ByRef RetDat As Array) As Boolean
        Dim OrgDat As Array,
            RtnBol As Boolean = False,
            XdaNam As List(Of String) = XdataNames(PrcEnt)

        ' The application must appear among the entity's 1001 entries before its xdata group is
        ' fetched.
        If XdaNam.Contains(AppNam) Then
            OrgDat = PrcEnt.GetXDataForApplication(AppNam).AsArray
            If OrgDat.Length > 0 Then
                Dim MyRow As Integer = 0,
                    SetTyp((OrgDat.Length) - 1) As Short,
                    SetDat((OrgDat.Length) - 1) As Object

                ' The two arrays are filled in parallel, with index i holding entry i's type code
                ' and value. They are assigned to the ByRef parameters only on success, so on
                ' False the caller's arrays are untouched.
                For Each MyVal As TypedValue In OrgDat
                    SetTyp(MyRow) = MyVal.TypeCode
                    SetDat(MyRow) = MyVal.Value
                    MyRow += 1
                Next
                RetTyp = SetTyp
                RetDat = SetDat
                RtnBol = True
            End If
        End If
        Return RtnBol
    End Function

    <Extension()>
    Public Function XdataSet(ByRef PrcEnt As Entity, AddTyp As Array, AddDat As Array) As Boolean
        Dim RtnBol As Boolean = False,
            TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction

        Try
            Using RaplTb As RegAppTable = DirectCast(TrnCad.GetObject(ActDbs.RegAppTableId, OpenMode.ForWrite), RegAppTable)
                ' AddDat(0) is taken as the application name, so callers must put the 1001 pair
                ' first. The name is added to the RegApp table when it is missing.
                If RaplTb.Has(AddDat(0)) = False Then
                    Using RaplTr As New RegAppTableRecord()
                        RaplTr.Name = AddDat(0)
                        RaplTb.Add(RaplTr)
                        TrnCad.AddNewlyCreatedDBObject(RaplTr, True)
                    End Using
                End If

                Using Rb As New ResultBuffer
                    ' AddTyp drives the loop, so AddDat needs at least as many entries. Assigning
                    ' XData replaces the data for the applications it names, and PrcEnt must be
                    ' open for write.
                    For Ndx As Integer = 0 To UBound(AddTyp)
                        Rb.Add(New TypedValue(AddTyp(Ndx), AddDat(Ndx)))
                    Next
                    PrcEnt.XData = Rb
                End Using

                RtnBol = True
            End Using
        Catch ExcSub1 As Exception
            RtnBol = False
        End Try

        Return RtnBol
    End Function

    Public Function XdataNames(ByRef PrcEnt As Entity) As List(Of String)
        Dim XdaNam As New List(Of String)
        If PrcEnt.XData IsNot Nothing Then
            For Each XdaTyp As TypedValue In PrcEnt.XData
                ' Code 1001 entries hold registered application names; every other entry is
                ' skipped.
                If XdaTyp.TypeCode = 1001 Then XdaNam.Add(XdaTyp.Value.ToString)
            Next
        End If
        Return XdaNam
    End Function

    Public Function Area2D(WrkExt As Extents3d) As Double
        ' This planar area of the box is what ImportWMF divides shape areas by to get its coverage
        ' ratios.
        Return Width(WrkExt) * Height(WrkExt)
    End Function

    Public Function LowerLeft(WrkExt As Extents3d, Optional UseElv As Boolean = False) As Point3d
        Dim RtnPnt As Point3d

        ' The corner helpers return Z 0 by default. With UseElv the lower corners take MinPoint.Z
        ' and the upper corners MaxPoint.Z.
        If Not UseElv Then
            RtnPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0)
        Else
            RtnPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)
        End If
        Return RtnPnt
    End Function

    Public Function LowerRight(WrkExt As Extents3d, Optional UseElv As Boolean = False) As Point3d
        Dim RtnPnt As Point3d

        If Not UseElv Then
            RtnPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0)
        Else
            RtnPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)
        End If
        Return RtnPnt
    End Function

    Public Function Height(WrkExt As Extents3d) As Double
        Return WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y
    End Function

    Public Function Points2D(WrkExt As Extents3d, Optional ClsLst As Boolean = False) As List(Of Point3d)
        Dim PntLst As New List(Of Point3d)

        ' Corners run LL, UL, UR, LR, all at Z 0, and ClsLst repeats LL as a fifth point. Area
        ' gives a positive value for this order.
        PntLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
        PntLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0))
        PntLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0))
        PntLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0))
        If ClsLst Then PntLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
        Return PntLst
    End Function

    Public Function UpperLeft(WrkExt As Extents3d, Optional UseElv As Boolean = False) As Point3d
        Dim RtnPnt As Point3d

        If Not UseElv Then
            RtnPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0)
        Else
            RtnPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)
        End If
        Return RtnPnt
    End Function

    Public Function UpperRight(WrkExt As Extents3d, Optional UseElv As Boolean = False) As Point3d
        Dim RtnPnt As Point3d

        If Not UseElv Then
            RtnPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0)
        Else
            RtnPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)
        End If
        Return RtnPnt
    End Function

    Public Function Width(WrkExt As Extents3d) As Double
        Return WrkExt.MaxPoint.X - WrkExt.MinPoint.X
    End Function

    Public Function PntEqual(ChkPt1 As Point3d, ChkPt2 As Point3d, ConElv As Boolean, Optional ErrDis As Double = 0.00000001) As Boolean
        Dim RtnBol As Boolean
        ' The tolerance applies per axis and must be strictly less than ErrDis, so this is a box
        ' test, not a distance test. Z counts only when ConElv is set.
        If Math.Abs(ChkPt1.X - ChkPt2.X) < ErrDis AndAlso Math.Abs(ChkPt1.Y - ChkPt2.Y) < ErrDis Then
            If ConElv Then
                If Math.Abs(ChkPt1.Z - ChkPt2.Z) < ErrDis Then
                    RtnBol = True
                End If
            Else
                RtnBol = True
            End If
        End If
        Return RtnBol
    End Function

    ''' <summary>
    ''' Returns the ids of every created entity, placed with the metafile's minimum corner at the
    ''' block origin. A missing file, or one that yields only the extents header, returns an empty
    ''' list.
    ''' </summary>
    Public Function ImportWMF(BlkDef As BlockTableRecord, WmfFil As String) As List(Of ObjectId)
        Dim RtnObj As New List(Of ObjectId),
            TrnCad As Transaction = ActDbs.TransactionManager.TopTransaction

        If System.IO.File.Exists(WmfFil) Then
            Dim WmfDat As List(Of String) = WmfExtract(WmfFil),
                Sn4Pnt As Point3d,
                En4Pnt As Point3d

            If WmfDat.Count > 1 Then
                ' The first entry is "PntExt¦minX,minY,maxX,maxY", and Substring(7) skips the tag
                ' and its separator.
                Dim GetExt As List(Of String) = New List(Of String)((WmfDat(0).Substring(7)).Split(","))
                Sn4Pnt = New Point3d(ToDouble(GetExt(0)), ToDouble(GetExt(1)), 0)
                En4Pnt = New Point3d(ToDouble(GetExt(2)), ToDouble(GetExt(3)), 0)
                Dim ActExt As New Extents3d(Sn4Pnt, En4Pnt)

                WmfDat.RemoveAt(0)
                For Each WmfLin As String In WmfDat
                    If WmfLin.StartsWith("Line") Then
                        ' Line entries read "Line¦colour¦width¦x1,y1,x2,y2" after the
                        ' five-character prefix.
                        Dim WmfArr As New List(Of String)((WmfLin.Substring(5)).Split("¦"))

                        Dim ColInx As Integer = CInt(WmfArr(0)),
                            LinWid As Single = CSng(WmfArr(1)),
                            SplLin As New List(Of String)(WmfArr(2).Split(","))

                        ' X is shifted by the minimum X, and Y is mirrored below the minimum Y,
                        ' which turns the metafile's downward Y into drawing Y. With minimum (100,
                        ' 50), the point (130, 80) lands at (30, -30).
                        Dim Sn4Box As Double = ToDouble(SplLin(0)) - ActExt.MinPoint.X,
                            Sn4Boy As Double = ActExt.MinPoint.Y - CDbl(SplLin(1)),
                            En4Box As Double = ToDouble(SplLin(2)) - ActExt.MinPoint.X,
                            En4Boy As Double = ActExt.MinPoint.Y - CDbl(SplLin(3))

                        Dim Sn4Pnc As New Point3d(Sn4Box, Sn4Boy, 0),
                            En4Pnc As New Point3d(En4Box, En4Boy, 0)
                        Dim LinOid As ObjectId = AddLine(BlkDef, Sn4Pnc, En4Pnc)
                        Dim LinCad As Line = CType(LinOid.GetObject(OpenMode.ForWrite), Line)
                        ' WmfCol comes from VB's RGB, which packs red + green*256 + blue*65536.
                        ' FromOle reads the same layout, so the original colour is restored before
                        ' the ACI match.
                        LinCad.ColorIndex = ClosestACI(System.Drawing.ColorTranslator.FromOle(ColInx))
                        RtnObj.Add(LinCad.ObjectId)
                    ElseIf WmfLin.StartsWith("Polyline") Then
                        Dim SldPts As New List(Of Point3d),
                            WmfArr As New List(Of String)((WmfLin.Substring(9)).Split("¦"))

                        Dim ColInx As Integer = CInt(WmfArr(0))
                        WmfArr.RemoveAt(0)

                        Dim LinWid As Single = CSng(WmfArr(0))
                        WmfArr.RemoveAt(0)

                        For Each WmfPnt As String In WmfArr
                            Dim SplPnt As New List(Of String)(WmfPnt.Split(","))

                            Dim CrnBox As Double = ToDouble(SplPnt(0)) - ActExt.MinPoint.X,
                                CrnBoy As Double = ActExt.MinPoint.Y - CDbl(SplPnt(1))

                            SldPts.Add(New Point3d(CrnBox, CrnBoy, 0))
                        Next

                        ' Consecutive duplicates are removed and any closing repeat is dropped, so
                        ' the shape tests and the area ratio see distinct vertices only.
                        PurgeSequential(SldPts)

                        Dim PlyCls As Boolean = IsClosed(SldPts)
                        If PlyCls Then SldPts = Closed(SldPts, False)


                        ' Shapes covering 97.5% or more of the whole extents are skipped. For a
                        ' 200 by 100 extents (area 20000), a polygon of area 19600 gives a ratio
                        ' of 0.98 and is not drawn.
                        If DivideBy(Math.Abs(Area(SldPts)), Math.Abs(Area2D(ActExt))) < 0.975 Then
                            ' Four-corner axis-aligned shapes become a Solid on their bounding
                            ' box, and the cleared list then skips the hatch branch.
                            If OrthoBox(SldPts) Then
                                Dim BndExt As List(Of Point3d) = Points2D(Extents(SldPts))
                                Dim OboCad As Solid = AddSolid(BlkDef, BndExt)
                                OboCad.ColorIndex = ClosestACI(System.Drawing.ColorTranslator.FromOle(ColInx))
                                RtnObj.Add(OboCad.ObjectId)
                                SldPts.Clear()
                            End If

                            If SldPts.Count > 0 Then
                                ' Remaining shapes are hatched only when closed, so open polylines
                                ' other than boxes produce no entity.
                                If PlyCls Then
                                    Dim HtcObj As Hatch = AddHatch(BlkDef, SldPts, "SOLID", 1.0, 0, False, False)

                                    HtcObj.ColorIndex = ClosestACI(System.Drawing.ColorTranslator.FromOle(ColInx))
                                    ' Fills covering over 90% of the extents go to the bottom of
                                    ' the draw order so that they stay behind the rest.
                                    If DivideBy(Math.Abs(Area(SldPts)), Math.Abs(Area2D(ActExt))) > 0.9 Then
                                        MoveToBottom(BlkDef, HtcObj.ObjectId)
                                    End If
                                    RtnObj.Add(HtcObj.ObjectId)
                                End If
                            End If
                        End If

                    ElseIf WmfLin.StartsWith("Text") Then
                        ' Text entries hold the colour, the font size, "x,y", the MText contents
                        ' with their font prefix, and the alignment code.
                        Dim WmfArr As New List(Of String)((WmfLin.Substring(5)).Split("¦"))

                        Dim ColInx As Integer = CInt(WmfArr(0)),
                        WmfHgt As Single = CSng(WmfArr(1)),
                        SplStr As New List(Of String)(WmfArr(2).Split(",")),
                        StxBox As Double = ToDouble(SplStr(0)) - ActExt.MinPoint.X,
                        StxBoy As Double = ActExt.MinPoint.Y - CDbl(SplStr(1))

                        Dim InsPnc As New Point3d(StxBox, StxBoy, 0),
                        DefTxt As String = WmfArr(3),
                        LuxStx As String = WmfArr(4)

                        Dim NewMtx As ObjectId = AddMtext(BlkDef, InsPnc, 0.0, AttachmentPoint.TopLeft, DefTxt),
                            TxtCad As MText = CType(NewMtx.GetObject(OpenMode.ForWrite), MText)

                        ' Location and rotation are set again after creation. The TopLeft
                        ' attachment from AddMtext is then replaced according to the alignment
                        ' code, and unknown or empty codes stay TopLeft.
                        TxtCad.Location = InsPnc
                        TxtCad.Rotation = 0.0

                        Select Case LuxStx
                            Case "BL"
                                TxtCad.Attachment = AttachmentPoint.BottomLeft
                            Case "MC"
                                TxtCad.Attachment = AttachmentPoint.MiddleCenter
                            Case "MR"
                                TxtCad.Attachment = AttachmentPoint.MiddleRight
                            Case "TL"
                                TxtCad.Attachment = AttachmentPoint.TopLeft
                            Case Else
                                TxtCad.Attachment = AttachmentPoint.TopLeft
                        End Select

                        TxtCad.ColorIndex = ClosestACI(System.Drawing.ColorTranslator.FromOle(ColInx))
                        ' The metafile font size is scaled by 0.65 to get the MText height, so a
                        ' size of 20 gives 13 units.
                        TxtCad.TextHeight = WmfHgt * 0.65
                        RtnObj.Add(TxtCad.ObjectId)
                    End If
                Next
            End If
        End If

        Return RtnObj
    End Function

    ''' <summary>
    ''' Returns the shared WmfLst itself, so the next call clears the same list that an earlier
    ''' caller received.
    ''' </summary>
    Private Function WmfExtract(FilNam As String) As List(Of String)
        WmfLst.Clear()
        WmfExt = New Extents3d

        If System.IO.File.Exists(FilNam) Then
            ' Files of 128 bytes or less are not enumerated but still get the extents header.
            If FileLen(FilNam) > 128 Then
                Using WmfIf As New Metafile(FilNam)
                    ' The bitmap only hosts a Graphics for EnumerateMetafile. The callback never
                    ' plays records, so nothing is drawn on it.
                    Using BmpIf As New System.Drawing.Bitmap(100, 100)
                        Using CurGrf As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(BmpIf)
                            Dim CalBck As New System.Drawing.Graphics.EnumerateMetafileProc(AddressOf MetaFileCallBack)

                            CurGrf.EnumerateMetafile(WmfIf, New System.Drawing.Point(0, 0), CalBck, IntPtr.Zero)
                        End Using
                    End Using
                End Using
            End If
        End If
        ' The header is inserted at the front only after enumeration, when WmfExt holds every
        ' point the callback added.
        WmfLst.Insert(0, "PntExt¦" & CStr(WmfExt.MinPoint.X) & "," & CStr(WmfExt.MinPoint.Y) & "," & CStr(WmfExt.MaxPoint.X) & "," & CStr(WmfExt.MaxPoint.Y))
        Return WmfLst
    End Function

    ''' <summary>
    ''' Runs once per metafile record. It copies the record's parameter bytes into RecDat and either
    ''' updates the shared Wmf state or appends an entry to WmfLst. Returning True keeps the
    ''' enumeration going through every record.
    ''' </summary>
    Private Function MetaFileCallBack(RecTyp As EmfPlusRecordType, RecFlg As Integer, DatSiz As Integer, DatPtr As IntPtr, callbackData As PlayRecordCallback) As Boolean
        Dim RecDat() As Byte = Nothing
        If DatPtr <> IntPtr.Zero Then
            ReDim RecDat(CInt(DatSiz - 1))
            Marshal.Copy(DatPtr, RecDat, 0, DatSiz)
        End If

        ' Records without parameter bytes are ignored.
        If DatSiz > 0 Then
            Select Case RecTyp
                Case EmfPlusRecordType.WmfSetWindowExt
                Case EmfPlusRecordType.WmfSetMapMode
                    If BitConverter.ToInt16(RecDat, 0) = &H8 Then WmfInv = False
                Case EmfPlusRecordType.WmfCreateBrushIndirect
                    Dim RedClr As Integer = RecDat(2),
                        GrnClr As Integer = RecDat(3),
                        BluClr As Integer = RecDat(4)

                    ' Brush, pen and text colour records all write WmfCol, so whichever came last
                    ' colours the next entry.
                    WmfCol = RGB(RedClr, GrnClr, BluClr)
                Case EmfPlusRecordType.WmfCreateFontIndirect
                    Dim IntHgt As Integer = CInt(BitConverter.ToInt16(RecDat, 0)),
                        TxtStr As String

                    IntHgt = Math.Abs(IntHgt)
                    Dim IntWid As Integer = CInt(BitConverter.ToInt16(RecDat, 2)),
                        IntOri As Integer = CInt(BitConverter.ToInt16(RecDat, 4)),
                        IntDeg As Integer = CInt(BitConverter.ToInt16(RecDat, 6)),
                        IntWgt As Integer = CInt(BitConverter.ToInt16(RecDat, 8)),
                        ItlBol As Boolean = CBool(BitConverter.ToBoolean(RecDat, 10)),
                      UndBol As Boolean = CBool(BitConverter.ToBoolean(RecDat, 11)),
                      StkBol As Boolean = CBool(BitConverter.ToBoolean(RecDat, 12)),
                      CodSet As Integer = CInt(RecDat(13)),
                      OutPrc As Integer = CInt(RecDat(14)),
                      ClpPrc As Integer = CInt(RecDat(15)),
                      DefPrc As Integer = CInt(RecDat(16))

                    ' The face name is read as ASCII from offset 18 and cut at its NUL by
                    ' StripTerminator.
                    TxtStr = System.Text.Encoding.ASCII.GetString(RecDat)
                    TxtStr = TxtStr.Substring(18)
                    TxtStr = StripTerminator(TxtStr)

                    Dim FntStl As System.Drawing.FontStyle

                    ' Weights up to 400 are regular and heavier ones bold, with italic added in
                    ' either case. The previous font is disposed before it is replaced.
                    If IntWgt <= 400 Then
                        FntStl = Drawing.FontStyle.Regular
                        If ItlBol = True Then FntStl = Drawing.FontStyle.Italic
                    Else
                        FntStl = Drawing.FontStyle.Bold
                        If ItlBol = True Then FntStl = Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic
                    End If

                    If WmfFnt IsNot Nothing Then WmfFnt.Dispose()
                    WmfFnt = New System.Drawing.Font(TxtStr, IntHgt, FntStl)
                Case EmfPlusRecordType.WmfCreatePenIndirect
                    WmfWid = CInt(RecDat(2)) - 1

                    Dim RedClr As Integer = RecDat(6),
                        GrnClr As Integer = RecDat(7),
                        BluClr As Integer = RecDat(8)

                    WmfCol = RGB(RedClr, GrnClr, BluClr)
                ' A LineTo emits one segment from the current WmfPos to its end point and then
                ' moves WmfPos there. The start of the first segment in a run therefore comes from
                ' the last MoveTo or LineTo.
                Case EmfPlusRecordType.WmfLineTo
                    Dim EndInx As Integer = CInt(BitConverter.ToInt16(RecDat, 2)),
                        EndJay As Integer = CInt(BitConverter.ToInt16(RecDat, 0))
                    WmfExt.AddPoint(New Point3d(EndInx, EndJay, 0))

                    Dim WmfDef As String = ""

                    WmfDef &= "Line¦" & WmfCol.ToString & "¦" & WmfWid.ToString & "¦"
                    WmfDef &= WmfPos.X.ToString & "," & WmfPos.Y.ToString & ","
                    WmfDef &= EndInx.ToString & "," & EndJay.ToString
                    WmfLst.Add(WmfDef)
                    WmfPos = New System.Drawing.Point(EndInx, EndJay)
                Case EmfPlusRecordType.WmfMoveTo
                    Dim ItoInx As Integer = CInt(BitConverter.ToInt16(RecDat, 2)),
                    ItoJay As Integer = CInt(BitConverter.ToInt16(RecDat, 0))

                    WmfExt.AddPoint(New Point3d(ItoInx, ItoJay, 0))
                    ' MoveTo only moves the current position and widens the extents; it emits no
                    ' entry.
                    WmfPos = New System.Drawing.Point(ItoInx, ItoJay)
                Case EmfPlusRecordType.WmfPolyline
                    Dim IvxIdx As Integer = 0,
                        WmfDef As String = "Polyline¦" & WmfCol.ToString() & "¦" & WmfWid.ToString()

                    Dim VtxCnt As Short = CShort(BitConverter.ToInt16(RecDat, IvxIdx))
                    IvxIdx += 2

                    ' Each vertex takes four bytes after the two-byte count, so vertex k starts at
                    ' offset 2 + 4*(k-1).
                    For SetSeq = 1 To VtxCnt
                        Dim ICLMPx As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx + 0)),
                            ICLMPy As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx + 2))
                        WmfDef &= "¦" & ICLMPx.ToString & "," & ICLMPy.ToString
                        WmfExt.AddPoint(New Point3d(ICLMPx, ICLMPy, 0))
                        IvxIdx += 4
                    Next
                    WmfLst.Add(WmfDef)
                Case EmfPlusRecordType.WmfPolygon
                    Dim IvxIdx As Integer = 0,
                        WmfDef As String = "Polyline¦" & WmfCol.ToString() & "¦" & WmfWid.ToString(),
                        VtxCnt As Short = CShort(BitConverter.ToInt16(RecDat, IvxIdx))
                    IvxIdx += 2

                    Dim FstPnt As String = ""


                    For SetSeq = 1 To VtxCnt
                        Dim ICLMPx As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx + 0)),
                            ICLMPy As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx + 2))
                        WmfExt.AddPoint(New Point3d(ICLMPx, ICLMPy, 0))
                        WmfDef &= "¦" & ICLMPx.ToString() & "," & ICLMPy.ToString()
                        ' Polygons repeat their first vertex at the end, so ImportWMF sees them as
                        ' closed; Polyline records are written open.
                        FstPnt = CStr(IIf(FstPnt.Length = 0, "¦" & ICLMPx.ToString() & "," & ICLMPy.ToString(), FstPnt))
                        IvxIdx += 4
                    Next
                    WmfLst.Add(WmfDef & FstPnt)
                Case EmfPlusRecordType.WmfPolyPolygon
                    Dim IvxIdx As Integer = 0,
                        WmfCnt As New List(Of Short)

                    Dim PolCnt As Short = CShort(BitConverter.ToInt16(RecDat, IvxIdx))
                    IvxIdx += 2

                    ' All vertex counts come first, and then the vertices of each polygon in
                    ' order, so IvxIdx continues on from the count table. Each polygon becomes its
                    ' own entry, without a closing repeat.
                    For PclSeq = 1 To PolCnt
                        Dim VtxCnt As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx))
                        WmfCnt.Add(CShort(VtxCnt))
                        IvxIdx += 2
                    Next

                    For SetSeq = 1 To PolCnt
                        Dim WmfDef As String = "Polyline¦" & WmfCol.ToString() & "¦" & WmfWid.ToString(),
                        VtxCnt As Integer = CInt(WmfCnt(SetSeq - 1))

                        For CLSCnt = 1 To VtxCnt
                            Dim ICLMPx As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx + 0)),
                                ICLMPy As Integer = CInt(BitConverter.ToInt16(RecDat, IvxIdx + 2))
                            WmfExt.AddPoint(New Point3d(ICLMPx, ICLMPy, 0))
                            WmfDef &= "¦" & ICLMPx.ToString & "," & ICLMPy.ToString
                            IvxIdx += 4
                        Next
                        WmfLst.Add(WmfDef)
                    Next
                Case EmfPlusRecordType.WmfSetPolyFillMode
                    Dim PlfMod As Integer = CInt(BitConverter.ToInt16(RecDat, 0))
                Case EmfPlusRecordType.WmfSetTextAlign
                    Dim TxtAln As Integer = CInt(BitConverter.ToInt16(RecDat, 0))
                    ' Only these four alignment values are mapped, and any other value keeps the
                    ' previous WmfAli. The initial empty value becomes TopLeft in ImportWMF.
                    Select Case TxtAln
                        Case &H0
                            WmfAli = "TL"
                        Case &H2
                            WmfAli = "MR"
                        Case &H6
                            WmfAli = "MC"
                        Case &H8, &H18
                            WmfAli = "BL"
                    End Select
                Case EmfPlusRecordType.WmfSetTextColor
                    Dim RedClr As Integer = RecDat(0),
                        GrnClr As Integer = RecDat(1),
                        BluClr As Integer = RecDat(2)

                    WmfCol = RGB(RedClr, GrnClr, BluClr)
                Case EmfPlusRecordType.WmfExtTextOut
                    ' //0-1 Y | 2-3 X | 4-5 String Len | 6-7 Options | 8-15 clipping rectangle
                    If WmfFnt IsNot Nothing Then
                        ' Text is skipped until a font record has been seen. The string starts 8
                        ' bytes in, or 16 when the options word is non-zero.
                        Dim TxtInx As Integer = CInt(BitConverter.ToInt16(RecDat, 0)),
                        TxtJay As Integer = CInt(BitConverter.ToInt16(RecDat, 2)),
                        TxtLen As Integer = CInt(BitConverter.ToInt16(RecDat, 4)),
                        IntBgn As Integer = CInt(IIf(BitConverter.ToInt16(RecDat, 6) = 0, &H8, &H10)),
                        TxtStr As String = New System.Text.ASCIIEncoding().GetString(RecDat).Substring(IntBgn, TxtLen)

                        ' The MText font override names the face and gives bold and italic as 1 or
                        ' 0, since -True is 1 in VB.
                        Dim TxtDef As String = "\f" & WmfFnt.Name & "|b" & CStr(-WmfFnt.Bold) & "|i" & CStr(-WmfFnt.Italic) & ";"
                        ' The pair is written with TxtJay first, and ImportWMF reads the first
                        ' value of the pair as X.
                        WmfLst.Add("Text¦" & WmfCol.ToString() & "¦" & CStr(WmfFnt.Size) & "¦" & TxtJay.ToString & "," & TxtInx.ToString() & "¦" & TxtDef & TxtStr & "¦" & WmfAli)
                        WmfExt.AddPoint(New Point3d(TxtJay, TxtInx, 0))
                    End If
                Case Else
                    If System.Diagnostics.Debugger.IsAttached Then
                    End If
            End Select
        End If
        Return True
    End Function

    Public Function ToCollection(PrcOid As ObjectId) As ObjectIdCollection
        ' Wraps one id for APIs that take collections, such as AppendLoop and MoveToBottom.
        Return New ObjectIdCollection(New ObjectId() {PrcOid})
    End Function

    Public Function Area(ChkLst As List(Of Point3d)) As Double
        Dim RtnVal As Double = 0
        ' Fewer than three points gives 0. A closing repeat is dropped on a copy, and then the
        ' trapezoid form of the shoelace sum runs with wraparound. The sign follows the winding:
        ' (0,0),(0,1),(1,1),(1,0) gives +1, which is why callers take Math.Abs.
        If ChkLst.Count >= 3 Then
            Dim EvlLst As New List(Of Point3d)(ChkLst.ToArray())
            If PntEqual(EvlLst(EvlLst.Count - 1), EvlLst(0), False) Then EvlLst.RemoveAt(EvlLst.Count - 1)


            For CutRow = 0 To EvlLst.Count - 1
                Dim RwsNxt As Integer = CInt(IIf(CutRow < EvlLst.Count - 1, CutRow + 1, 0))
                RtnVal += ((EvlLst(RwsNxt).X - EvlLst(CutRow).X) * (EvlLst(RwsNxt).Y + EvlLst(CutRow).Y)) / 2
            Next
        End If
        Return RtnVal
    End Function

    Public Function Closed(ChkLst As List(Of Point3d), SetCls As Boolean, Optional ErrDis As Double = 0.00000001) As List(Of Point3d)
        ' Works on a copy. SetCls True appends the first point when the ends differ, and False
        ' removes a last point that matches the first; both compare X and Y only.
        Dim RtnLst As New List(Of Point3d)(ChkLst.ToArray())
        If SetCls Then
            If Not PntEqual(RtnLst(RtnLst.Count - 1), RtnLst(0), False, ErrDis) Then RtnLst.Add(RtnLst(0))
        ElseIf Not SetCls Then
            If PntEqual(RtnLst(RtnLst.Count - 1), RtnLst(0), False, ErrDis) Then RtnLst.RemoveAt(RtnLst.Count - 1)
        End If
        Return RtnLst
    End Function

    Public Function Extents(ChkLst As List(Of Point3d)) As Extents3d
        Dim WrkExt As New Extents3d()

        For Each NxtPnt In ChkLst
            WrkExt.AddPoint(NxtPnt)
        Next
        Return WrkExt
    End Function

    Public Function FuzzEquals(PriPnt As Point3d, SecPnt As Point3d, Optional ConElv As Boolean = True) As Boolean
        ' Rounds both points to 8 decimals and then applies PntEqual's default 1e-8 per-axis
        ' tolerance. Elevation counts unless ConElv is False.
        Return PntEqual(Rounded(PriPnt, 8), Rounded(SecPnt, 8), ConElv)
    End Function

    Public Function IsClosed(ChkLst As List(Of Point3d)) As Boolean
        ' Compares only X and Y of the first and last points.
        Return PntEqual(ChkLst(ChkLst.Count - 1), ChkLst(0), False)
    End Function

    Public Function OrthoBox(ByRef PntLst As List(Of Point3d)) As Boolean
        Dim BxlMtc As Integer = 0

        ' Each point adds the weight of the corner of the list's own extents that it matches (LL
        ' 1, UL 2, UR 3, LR 4), so four distinct corners sum to 10. Lists that do not have exactly
        ' four points return False.
        If PntLst.Count = 4 Then
            Dim WrkExt As Extents3d = Extents(PntLst)

            For Each WrcPnt In PntLst
                If FuzzEquals(WrcPnt, LowerLeft(WrkExt), False) Then
                    BxlMtc += 1
                ElseIf FuzzEquals(WrcPnt, UpperLeft(WrkExt), False) Then
                    BxlMtc += 2
                ElseIf FuzzEquals(WrcPnt, UpperRight(WrkExt), False) Then
                    BxlMtc += 3
                ElseIf FuzzEquals(WrcPnt, LowerRight(WrkExt), False) Then
                    BxlMtc += 4
                End If
            Next
        End If
        Return BxlMtc = 10
    End Function

    Public Sub PurgeSequential(ByRef ChkPts As List(Of Point3d))
        If ChkPts.Count > 1 Then
            Dim TmpPts As New List(Of Point3d)

            ' The first point seeds the result, so the loop's first comparison skips it. A, A, B,
            ' B, A becomes A, B, A, and the new list replaces the caller's list reference.
            TmpPts.Add(ChkPts(0))
            For Each CutPnt In ChkPts
                If Not CutPnt.Equals(TmpPts(TmpPts.Count - 1)) Then TmpPts.Add(CutPnt)
            Next
            ChkPts = TmpPts
        End If
    End Sub

    Public Function Rounded(OrgPnt As Point3d, Optional NumDec As Integer = 2) As Point3d
        ' Math.Round uses banker's rounding by default, so 0.125 at two decimals gives 0.12.
        Dim RndX As Double = Math.Round(OrgPnt.X, NumDec),
            RndY As Double = Math.Round(OrgPnt.Y, NumDec),
            RndZ As Double = Math.Round(OrgPnt.Z, NumDec)

        Return New Point3d(RndX, RndY, RndZ)
    End Function

    Public Function To2D(CnvPnt As Point3d) As Point2d
        Return New Point2d(CnvPnt.X, CnvPnt.Y)
    End Function

    Public Sub SetContents(MtxObj As MText, ConStr As String)
        If IsValid(ConStr) Then
            Dim RicTxt As Boolean = False
            ' Text counts as RTF when its first five characters contain "\rtf" in any letter case,
            ' as in "{\rtf1...". Strings of five characters or fewer are always plain.
            If ConStr.Length > 5 AndAlso ConStr.Substring(0, 5).ToUpper.Contains("\RTF") Then RicTxt = True
            If RicTxt Then
                MtxObj.SetContentsRtf(ConStr)
            Else
                MtxObj.Contents = ConStr
            End If
        End If
    End Sub

    Public Function Add(ChkVal As Double, AddVal As Double) As Double
        Return ChkVal + AddVal
    End Function

    Public Function DivideBy(ChkVal As Double, DivFac As Double) As Double
        ' This is floating division, so a zero divisor gives Infinity or NaN rather than an
        ' exception, and a NaN ratio fails both comparisons in ImportWMF.
        Return ChkVal / DivFac
    End Function

    Public Function MultiplyBy(ChkVal As Double, MulFac As Double) As Double
        Return ChkVal * MulFac
    End Function

    Public Sub SetValues(ByRef PrcLst As List(Of Double), AddCnt As Integer, Optional AddVal As Double = Nothing)

        ' Replaces the caller's list with AddCnt copies of AddVal. The Nothing default means 0.0,
        ' which gives the zero bulges AddLwPolyline needs.
        PrcLst = New List(Of Double)(AddCnt)
        For Cnt As Integer = 0 To AddCnt - 1
            PrcLst.Add(AddVal)
        Next

    End Sub

    Public Function ToRadians(OrgVal As Double) As Double
        ' Converts degrees to radians, so 90 gives about 1.5708. The zero check returns the same 0
        ' the formula would give.
        Return CDbl(IIf(CDbl(OrgVal) = 0, 0, Math.PI * (CDbl(OrgVal) / 180)))
    End Function

    Public Function Deg2Rad(InVal As Double) As Double
        Dim RtnVal As Double = 0

        If InVal = 0 Then
            RtnVal = 0
        Else
            RtnVal = Math.PI * (InVal / 180)
        End If

        Return RtnVal
    End Function

End Module
