' Stand-in for the VBA add-in belsaro.xla: its macro Process(file, prefix, scale, flag), which
' Application.Run calls once the add-in is open. It writes the selected range into the record file
' that the plug-in's DrawToBlock reads, from the cells, their sizes, borders, fills, fonts and
' pictures, and from the style settings that the plug-in's DefaultsPut left in the registry, where
' VBA's GetSetting("BELSARO", "BELSARO", key) reads them.
'
' Records, little-endian, each an Int16 type and its fields; a string is an Int16 count of
' characters and then the characters as UTF-8:
'   1 line, 2 polyline   cell borders (and grid lines with ExcelGrid; the outline with BordWidth)
'   3 mtext              each cell's displayed text
'   4 solid              cell fills (and the background with BkgdColor)
'   7 image              pictures on the sheet, written as files into the prefix folder
'   999                  the end
' Coordinates are points times the scale, from the range's top-left corner, y running down
' negative; with WrapCols the rows go into bands no higher than WrapDist, side by side.

Imports System.Globalization
Imports System.Text

''' <summary>
''' One run of the macro: the record file being written, the workbook and the scale.
''' </summary>
Friend Class AddInMacro

    Private ReadOnly OutStr As BinaryWriter
    Private ReadOnly XlsBok As XLWorkbook
    Private ReadOnly UseScl As Double
    ' The style settings, read once a run (a GetSetting for each use is slow).
    Private ReadOnly SetLst As Dictionary(Of String, String) = ReadSettings()
    ' Linework: borders, grid, colour ByLayer, layer; DrawLinObj 2 draws lines with a lineweight,
    ' 1 polylines with a width; by weight (hairline, thin, medium, thick) the polyline width factor
    ' and the layer.
    Private ReadOnly CelBrd As Boolean = Flag("CellBord", True)
    Private ReadOnly ExlGrd As Boolean = Flag("ExcelGrid", False)
    Private ReadOnly LinByl As Boolean = Flag("LineByLayer", False)
    Private ReadOnly LinLay As String = Setting("LineLayer", "")
    Private ReadOnly UseLin As Boolean = Setting("DrawLinObj", "1") = "2"
    Private ReadOnly WgtFac As Double() = {0, Number("PolyThinFac", 0.2), Number("PolyMedFac", 0.6), Number("PolyThickFac", 1.2)}
    Private ReadOnly WgtLay As String() = If(Flag("LayByLinWgt", False),
        {Setting("PolyHairLay", "xlHairline"), Setting("PolyThinLay", "xlThin"), Setting("PolyMedLay", "xlMedium"), Setting("PolyThickLay", "xlThick")},
        {LinLay, LinLay, LinLay, LinLay})

    Private Sub New(OutStr As BinaryWriter, XlsBok As XLWorkbook, UseScl As Double)
        Me.OutStr = OutStr
        Me.XlsBok = XlsBok
        Me.UseScl = UseScl
    End Sub

    ''' <summary>
    ''' Writes the selection into FilNam, ended by record 999; pictures go into PrfDir (the drawing's
    ''' folder), or the temp folder when that does not exist.
    ''' </summary>
    Friend Shared Sub Process(SelRng As Range, FilNam As String, PrfDir As String, UseScl As Double)
        Using OutStr As New BinaryWriter(File.Create(FilNam))
            Call New AddInMacro(OutStr, SelRng.Sht.WrkBok.XlsBok, UseScl).Export(SelRng, PrfDir)
            OutStr.Write(CShort(999))
        End Using
    End Sub

    Private Shared Function ReadSettings() As Dictionary(Of String, String)
        Dim SetDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim AllSet As String(,) = GetAllSettings("BELSARO", "BELSARO")
        If AllSet IsNot Nothing Then
            For SetIdx As Integer = 0 To AllSet.GetUpperBound(0)
                SetDic(AllSet(SetIdx, 0)) = AllSet(SetIdx, 1)
            Next
        End If
        Return SetDic
    End Function

    Private Function Setting(KeyNam As String, DefVal As String) As String
        Dim SetVal As String = Nothing
        Return If(SetLst.TryGetValue(KeyNam, SetVal), SetVal, DefVal)
    End Function

    Private Function Flag(KeyNam As String, DefVal As Boolean) As Boolean
        Return String.Equals(Setting(KeyNam, DefVal.ToString), "True", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Number(KeyNam As String, DefVal As Double) As Double
        Return Val(Setting(KeyNam, DefVal.ToString(CultureInfo.InvariantCulture)).Replace(",", "."))
    End Function

    ''' <summary>
    ''' The record colour for an AutoCAD colour number typed in a style: -n for ACI n, 256 ByLayer,
    ''' 0 ByBlock.
    ''' </summary>
    Private Shared Function AciColor(AciStr As String) As Integer
        Dim AciNum As Integer = CInt(Val(AciStr))
        Return If(AciNum = 256, -256, If(AciNum = 0, -257, -AciNum))
    End Function

    ''' <summary>
    ''' Excel's colour number (red + 256 * green + 65536 * blue), which the record file takes as a
    ''' true colour; theme colours are resolved, and what cannot be resolved gives 0 (ACI 7).
    ''' </summary>
    Friend Shared Function ColorNumber(XlsCol As XLColor, XlsBok As XLWorkbook) As Integer
        Try
            Dim RgbCol As System.Drawing.Color = If(XlsCol.ColorType = XLColorType.Theme, XlsBok.Theme.ResolveThemeColor(XlsCol.ThemeColor).Color, XlsCol.Color)
            Return RgbCol.R + RgbCol.G * 256 + RgbCol.B * 65536
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub PutStr(TxtStr As String)
        OutStr.Write(CShort(TxtStr.Length))
        OutStr.Write(Encoding.UTF8.GetBytes(TxtStr))
    End Sub

    Private Sub Export(SelRng As Range, PrfDir As String)
        Dim Sht As Worksheet = SelRng.Sht
        Dim XlsSht As IXLWorksheet = Sht.XlsSht
        Dim R1 As Integer = SelRng.R1, C1 As Integer = SelRng.C1, R2 As Integer = SelRng.R2, C2 As Integer = SelRng.C2
        ' Whole rows or columns stop at the last used cell.
        Dim UsdRng As IXLRange = XlsSht.RangeUsed
        If UsdRng IsNot Nothing Then
            R2 = Math.Max(R1, Math.Min(R2, UsdRng.RangeAddress.LastAddress.RowNumber))
            C2 = Math.Max(C1, Math.Min(C2, UsdRng.RangeAddress.LastAddress.ColumnNumber))
        End If
        Dim RowCnt As Integer = R2 - R1 + 1, ColCnt As Integer = C2 - C1 + 1

        ' ColX(i) is the left edge of the range's i-th column (from 0), ColX(ColCnt) its right edge.
        Dim ColX(ColCnt) As Double
        For ColIdx As Integer = 1 To ColCnt
            ColX(ColIdx) = ColX(ColIdx - 1) + Sht.ColPts(C1 + ColIdx - 1) * UseScl
        Next
        ' Each row's top and height, and the shift of the band it lies in: with column wrapping a
        ' row that would make its band higher than WrapDist starts a new band, WrapGap to the right.
        Dim RowTop(RowCnt - 1) As Double, RowHgt(RowCnt - 1) As Double, RowShf(RowCnt - 1) As Double
        Dim WrpCol As Boolean = Flag("WrapCols", False)
        Dim CurY As Double = 0, CurX As Double = 0
        For RowIdx As Integer = 0 To RowCnt - 1
            RowHgt(RowIdx) = Sht.RowPts(R1 + RowIdx) * UseScl
            If WrpCol AndAlso CurY < 0 AndAlso RowHgt(RowIdx) - CurY > Number("WrapDist", 10.1) Then
                CurY = 0
                CurX += ColX(ColCnt) + Number("WrapGap", 0.75)
            End If
            RowTop(RowIdx) = CurY
            RowShf(RowIdx) = CurX
            CurY -= RowHgt(RowIdx)
        Next
        Dim BndEnd = Function(RowIdx As Integer) RowIdx = RowCnt - 1 OrElse RowShf(RowIdx + 1) <> RowShf(RowIdx)

        ' The blocks the cells stand for, {first row, first column, last row, last column} from 0: a
        ' visible cell, or for the first cell of a merged area the area within the range. AreMap
        ' gives each cell its block, -1 for a hidden cell.
        Dim CelAre As New List(Of Integer())
        Dim AreMap(RowCnt - 1, ColCnt - 1) As Integer
        For RowIdx As Integer = 0 To RowCnt - 1
            For ColIdx As Integer = 0 To ColCnt - 1
                AreMap(RowIdx, ColIdx) = -1
            Next
        Next
        For RowIdx As Integer = 0 To RowCnt - 1
            For ColIdx As Integer = 0 To ColCnt - 1
                If AreMap(RowIdx, ColIdx) >= 0 OrElse RowHgt(RowIdx) = 0 OrElse ColX(ColIdx + 1) = ColX(ColIdx) Then Continue For
                Dim CelBlk As Integer() = {RowIdx, ColIdx, RowIdx, ColIdx}
                Dim MrgRng As IXLRange = XlsSht.Cell(R1 + RowIdx, C1 + ColIdx).MergedRange
                If MrgRng IsNot Nothing Then
                    CelBlk(2) = Math.Min(MrgRng.RangeAddress.LastAddress.RowNumber, R2) - R1
                    CelBlk(3) = Math.Min(MrgRng.RangeAddress.LastAddress.ColumnNumber, C2) - C1
                End If
                For BlkRow As Integer = CelBlk(0) To CelBlk(2)
                    For BlkCol As Integer = CelBlk(1) To CelBlk(3)
                        AreMap(BlkRow, BlkCol) = CelAre.Count
                    Next
                Next
                CelAre.Add(CelBlk)
            Next
        Next
        ' A block's corners: left, top, right, bottom.
        Dim BlkBox = Function(CelBlk As Integer()) New Double() {RowShf(CelBlk(0)) + ColX(CelBlk(1)), RowTop(CelBlk(0)),
            RowShf(CelBlk(0)) + ColX(CelBlk(3) + 1), RowTop(CelBlk(0)) - Enumerable.Range(CelBlk(0), CelBlk(2) - CelBlk(0) + 1).Sum(Function(RowIdx) RowHgt(RowIdx))}
        ' Each band's corners, for the background and the outline.
        Dim BndBox As New List(Of Double())
        Dim BndFst As Integer = 0
        For RowIdx As Integer = 0 To RowCnt - 1
            If BndEnd(RowIdx) Then
                BndBox.Add({RowShf(RowIdx), RowTop(BndFst), RowShf(RowIdx) + ColX(ColCnt), RowTop(RowIdx) - RowHgt(RowIdx)})
                BndFst = RowIdx + 1
            End If
        Next

        Dim FilLay As String = Setting("FillLayer", "")
        Dim FilByl As Boolean = Flag("FillByLayer", False)
        Dim BkgCol As String = Setting("BkgdColor", "")
        If BkgCol <> "" Then
            For Each BndCor As Double() In BndBox
                PutSolid(BndCor, AciColor(BkgCol), FilLay)
            Next
        End If
        If Flag("FillData", True) Then
            For Each CelBlk As Integer() In CelAre
                Dim XlsFil As IXLFill = XlsSht.Cell(R1 + CelBlk(0), C1 + CelBlk(1)).Style.Fill
                If XlsFil.PatternType <> XLFillPatternValues.None Then
                    PutSolid(BlkBox(CelBlk), If(FilByl, -256, ColorNumber(XlsFil.BackgroundColor, XlsBok)), FilLay)
                End If
            Next
        End If

        ' Every visible cell draws its top and left edge, and its bottom and right edge at the end of
        ' a band and of the range; edges inside a merged area are left out.
        If CelBrd OrElse ExlGrd Then
            For RowIdx As Integer = 0 To RowCnt - 1
                For ColIdx As Integer = 0 To ColCnt - 1
                    Dim AreIdx As Integer = AreMap(RowIdx, ColIdx)
                    If AreIdx < 0 Then Continue For
                    Dim CelLft As Double = RowShf(RowIdx) + ColX(ColIdx), CelRgt As Double = RowShf(RowIdx) + ColX(ColIdx + 1)
                    Dim CelTop As Double = RowTop(RowIdx), CelBot As Double = RowTop(RowIdx) - RowHgt(RowIdx)
                    Dim RowNum As Integer = R1 + RowIdx, ColNum As Integer = C1 + ColIdx
                    If RowIdx = 0 OrElse AreMap(RowIdx - 1, ColIdx) <> AreIdx Then PutSide(XlsSht, RowNum, ColNum, -1, 0, CelLft, CelTop, CelRgt, CelTop)
                    If ColIdx = 0 OrElse AreMap(RowIdx, ColIdx - 1) <> AreIdx Then PutSide(XlsSht, RowNum, ColNum, 0, -1, CelLft, CelTop, CelLft, CelBot)
                    If BndEnd(RowIdx) AndAlso (RowIdx = RowCnt - 1 OrElse AreMap(RowIdx + 1, ColIdx) <> AreIdx) Then PutSide(XlsSht, RowNum, ColNum, 1, 0, CelLft, CelBot, CelRgt, CelBot)
                    If ColIdx = ColCnt - 1 Then PutSide(XlsSht, RowNum, ColNum, 0, 1, CelRgt, CelTop, CelRgt, CelBot)
                Next
            Next
        End If
        Dim BrdWid As Double = Val(Setting("BordWidth", ""))
        If BrdWid > 0 Then
            For Each BndCor As Double() In BndBox
                PutPolyline({BndCor(0), BndCor(1), BndCor(2), BndCor(1), BndCor(2), BndCor(3), BndCor(0), BndCor(3)}, BrdWid * UseScl, True,
                            If(LinByl, -256, 0), LinLay, "")
            Next
        End If

        For Each CelBlk As Integer() In CelAre
            PutText(XlsSht.Cell(R1 + CelBlk(0), C1 + CelBlk(1)), BlkBox(CelBlk))
        Next

        ' A picture is placed in the row and column that hold its top-left corner.
        If Flag("ProcImages", True) Then
            Dim ImgDir As String = PrfDir.TrimEnd("\"c, "/"c)
            If Not Directory.Exists(ImgDir) Then ImgDir = Path.GetTempPath
            For Each XlsPic As Drawings.IXLPicture In XlsSht.Pictures
                Dim PicCel As Range = Sht.Span(XlsPic.TopLeftCell.Address.RowNumber, XlsPic.TopLeftCell.Address.ColumnNumber, XlsPic.TopLeftCell.Address.RowNumber, XlsPic.TopLeftCell.Address.ColumnNumber)
                Dim PicX As Double = PicCel.Left + XlsPic.Left * 0.75 - SelRng.Left
                Dim PicY As Double = PicCel.Top + XlsPic.Top * 0.75 - SelRng.Top
                Dim RowIdx As Integer = 0, ColIdx As Integer = 0
                While RowIdx < RowCnt AndAlso PicY >= Sht.RowPts(R1 + RowIdx)
                    PicY -= Sht.RowPts(R1 + RowIdx)
                    RowIdx += 1
                End While
                While ColIdx < ColCnt AndAlso PicX >= Sht.ColPts(C1 + ColIdx)
                    PicX -= Sht.ColPts(C1 + ColIdx)
                    ColIdx += 1
                End While
                If PicX < 0 OrElse PicY < 0 OrElse RowIdx = RowCnt OrElse ColIdx = ColCnt Then Continue For
                Dim ImgNam As String = Path.GetFileNameWithoutExtension(SelRng.Sht.WrkBok.Name) & "_" & XlsSht.Name & "_" & XlsPic.Name
                For Each BadChr As Char In Path.GetInvalidFileNameChars.Concat({" "c, "\"c})
                    ImgNam = ImgNam.Replace(BadChr, "_"c)
                Next
                Dim ImgFil As String = Path.Combine(ImgDir, ImgNam & "." & XlsPic.Format.ToString.ToLowerInvariant)
                File.WriteAllBytes(ImgFil, XlsPic.ImageStream.ToArray)
                Dim ImgWid As Double = XlsPic.Width * 0.75 * UseScl, ImgHgt As Double = XlsPic.Height * 0.75 * UseScl
                OutStr.Write(CShort(7))
                PutStr(ImgFil)
                OutStr.Write(RowShf(RowIdx) + ColX(ColIdx) + PicX * UseScl)
                OutStr.Write(RowTop(RowIdx) - PicY * UseScl - ImgHgt)
                OutStr.Write(ImgWid)
                OutStr.Write(ImgHgt)
            Next
        End If
    End Sub

    Private Shared Function SideOf(XlsBrd As IXLBorder, RowDir As Integer, ColDir As Integer) As (BrdSty As XLBorderStyleValues, BrdCol As XLColor)
        If RowDir < 0 Then Return (XlsBrd.TopBorder, XlsBrd.TopBorderColor)
        If RowDir > 0 Then Return (XlsBrd.BottomBorder, XlsBrd.BottomBorderColor)
        If ColDir < 0 Then Return (XlsBrd.LeftBorder, XlsBrd.LeftBorderColor)
        Return (XlsBrd.RightBorder, XlsBrd.RightBorderColor)
    End Function

    ''' <summary>
    ''' Writes the edge of a cell toward its neighbour (RowDir, ColDir): the cell's own border on that
    ''' side, else the neighbour's facing one, as a line of its weight, linetype and colour; where
    ''' there is no border and the grid is on, a grey hairline (ACI 8).
    ''' </summary>
    Private Sub PutSide(XlsSht As IXLWorksheet, RowNum As Integer, ColNum As Integer, RowDir As Integer, ColDir As Integer,
                        X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)
        Dim CelSid = SideOf(XlsSht.Cell(RowNum, ColNum).Style.Border, RowDir, ColDir)
        Dim NbrRow As Integer = RowNum + RowDir, NbrCol As Integer = ColNum + ColDir
        If CelSid.BrdSty = XLBorderStyleValues.None AndAlso NbrRow >= 1 AndAlso NbrCol >= 1 AndAlso NbrRow <= XLHelper.MaxRowNumber AndAlso NbrCol <= XLHelper.MaxColumnNumber Then
            CelSid = SideOf(XlsSht.Cell(NbrRow, NbrCol).Style.Border, -RowDir, -ColDir)
        End If
        Dim BrdSty As XLBorderStyleValues = CelSid.BrdSty
        Dim LinCol As Integer
        If BrdSty <> XLBorderStyleValues.None AndAlso CelBrd Then
            LinCol = ColorNumber(CelSid.BrdCol, XlsBok)
        ElseIf ExlGrd Then
            BrdSty = XLBorderStyleValues.Hair
            LinCol = -8
        Else
            Return
        End If
        If LinByl Then LinCol = -256
        Dim WgtIdx As Integer
        Select Case BrdSty
            Case XLBorderStyleValues.Hair : WgtIdx = 0
            Case XLBorderStyleValues.Medium, XLBorderStyleValues.MediumDashed, XLBorderStyleValues.MediumDashDot,
                 XLBorderStyleValues.MediumDashDotDot, XLBorderStyleValues.SlantDashDot : WgtIdx = 2
            Case XLBorderStyleValues.Thick, XLBorderStyleValues.Double : WgtIdx = 3
            Case Else : WgtIdx = 1
        End Select
        Dim LinTyp As String
        Select Case BrdSty
            Case XLBorderStyleValues.Dashed, XLBorderStyleValues.MediumDashed : LinTyp = "DASHED"
            Case XLBorderStyleValues.Dotted : LinTyp = "DOT"
            Case XLBorderStyleValues.DashDot, XLBorderStyleValues.MediumDashDot, XLBorderStyleValues.SlantDashDot : LinTyp = "DASHDOT"
            Case XLBorderStyleValues.DashDotDot, XLBorderStyleValues.MediumDashDotDot : LinTyp = "DIVIDE"
            Case Else : LinTyp = ""
        End Select
        If UseLin Then
            ' Excel's hairline, thin (0.75 pt), medium (1.5 pt) and thick (2.25 pt) in 1/100 mm.
            OutStr.Write(CShort(1))
            For Each CorVal As Double In {X1, Y1, X2, Y2}
                OutStr.Write(CorVal)
            Next
            OutStr.Write(LinCol)
            PutStr(WgtLay(WgtIdx))
            PutStr(LinTyp)
            OutStr.Write(CSng({0, 25, 53, 80}(WgtIdx)))
        Else
            PutPolyline({X1, Y1, X2, Y2}, WgtFac(WgtIdx) * UseScl, False, LinCol, WgtLay(WgtIdx), LinTyp)
        End If
    End Sub

    Private Sub PutPolyline(CorVal As Double(), PlnWid As Double, PlnCls As Boolean, PlnCol As Integer, PlnLay As String, PlnTyp As String)
        OutStr.Write(CShort(2))
        OutStr.Write(CShort(CorVal.Length \ 2))
        For Each PntVal As Double In CorVal
            OutStr.Write(PntVal)
        Next
        OutStr.Write(CSng(PlnWid))
        OutStr.Write(CShort(If(PlnCls, 1, 0)))
        OutStr.Write(PlnCol)
        PutStr(PlnLay)
        PutStr(PlnTyp)
    End Sub

    ''' <summary>
    ''' Writes a solid over the box left, top, right, bottom, corners in order round it.
    ''' </summary>
    Private Sub PutSolid(BoxCor As Double(), SolCol As Integer, SolLay As String)
        OutStr.Write(CShort(4))
        For Each PntVal As Double In {BoxCor(0), BoxCor(1), BoxCor(2), BoxCor(1), BoxCor(2), BoxCor(3), BoxCor(0), BoxCor(3)}
            OutStr.Write(PntVal)
        Next
        OutStr.Write(SolCol)
        PutStr(SolLay)
    End Sub

    ''' <summary>
    ''' Writes a cell's displayed text in its box (left, top, right, bottom): placed by its alignment
    ''' FntPadPt inside the box, FntScale times its font size high, wrapped to the box when the cell
    ''' wraps; style, layer and colour by its font style (Normal, Bold, Italic, BoldItalic) when the
    ''' style sets them, else the text layer and the font's colour; with FontProp the font, bold and
    ''' italic as MText codes.
    ''' </summary>
    Private Sub PutText(XlsCel As IXLCell, BoxCor As Double())
        Dim TxtStr As String = XlsCel.GetFormattedString
        If TxtStr.Trim = "" Then Return
        Dim XlsFnt As IXLFont = XlsCel.Style.Font
        Dim StyKey As String = If(XlsFnt.Bold, If(XlsFnt.Italic, "BoldItalic", "Bold"), If(XlsFnt.Italic, "Italic", "Normal"))
        Dim TxtSty As String = Setting("FntOvr" & StyKey, "")
        Dim TxtLay As String = Setting("FntLay" & StyKey, "")
        If TxtLay = "" Then TxtLay = Setting("TextLayer", "")
        Dim FntCol As String = Setting("FntCol" & StyKey, "")
        Dim TxtCol As Integer = If(Flag("TextByLayer", False), -256, If(FntCol <> "", AciColor(FntCol), ColorNumber(XlsFnt.FontColor, XlsBok)))
        Dim TxtPad As Double = Number("FntPadPt", 3) * UseScl
        ' Column 0 left, 1 centre, 2 right; row 0 top, 1 middle, 2 bottom. Excel's general
        ' alignment puts numbers right and logical values in the centre.
        Dim HorIdx As Integer
        Select Case XlsCel.Style.Alignment.Horizontal
            Case XLAlignmentHorizontalValues.Center, XLAlignmentHorizontalValues.CenterContinuous : HorIdx = 1
            Case XLAlignmentHorizontalValues.Right : HorIdx = 2
            Case XLAlignmentHorizontalValues.General
                Select Case XlsCel.DataType
                    Case XLDataType.Number, XLDataType.DateTime, XLDataType.TimeSpan : HorIdx = 2
                    Case XLDataType.Boolean, XLDataType.Error : HorIdx = 1
                End Select
        End Select
        Dim VerIdx As Integer
        Select Case XlsCel.Style.Alignment.Vertical
            Case XLAlignmentVerticalValues.Top : VerIdx = 0
            Case XLAlignmentVerticalValues.Bottom : VerIdx = 2
            Case Else : VerIdx = 1
        End Select
        Dim TxtX As Double = {BoxCor(0) + TxtPad, (BoxCor(0) + BoxCor(2)) / 2, BoxCor(2) - TxtPad}(HorIdx)
        Dim TxtY As Double = {BoxCor(1) - TxtPad, (BoxCor(1) + BoxCor(3)) / 2, BoxCor(3) + TxtPad}(VerIdx)
        ' A right-aligned text that ends in a shift character, as (12) does, moves right by
        ' ShiftPnts, so that its digits stand under those of 12.
        If HorIdx = 2 AndAlso Not Flag("ShiftBypass", False) AndAlso Setting("ShiftChars", "( )").Replace(" ", "").Contains(TxtStr.TrimEnd.Last) Then
            TxtX += Number("ShiftPnts", 2) * UseScl
        End If
        ' Excel's rotation: 1 to 90 degrees up, 91 to 180 down by the amount over 90, 255 stacked.
        Dim RotDeg As Integer = XlsCel.Style.Alignment.TextRotation
        Dim TxtRot As Double = If(RotDeg <= 90, RotDeg, If(RotDeg <= 180, 90 - RotDeg, 0)) * Math.PI / 180
        Dim TxtPrf As String = ""
        If Flag("FontProp", True) AndAlso TxtSty = "" Then
            TxtPrf = "\f" & XlsFnt.FontName & "|b" & If(XlsFnt.Bold, 1, 0) & "|i" & If(XlsFnt.Italic, 1, 0) & ";" & If(XlsFnt.Underline <> XLFontUnderlineValues.None, "\L", "")
        End If
        Dim TxtLnk As String = ""
        If XlsCel.HasHyperlink AndAlso XlsCel.GetHyperlink.IsExternal Then TxtLnk = TxtStr.Replace("|", " ") & "|" & XlsCel.GetHyperlink.ExternalAddress.ToString
        OutStr.Write(CShort(3))
        OutStr.Write(TxtX)
        OutStr.Write(TxtY)
        OutStr.Write(If(XlsCel.Style.Alignment.WrapText, BoxCor(2) - BoxCor(0) - 2 * TxtPad, 0.0))
        OutStr.Write(XlsFnt.FontSize * Number("FntScale", 0.65) * UseScl)
        OutStr.Write(CShort(VerIdx * 3 + HorIdx + 1))
        OutStr.Write(TxtRot)
        PutStr(TxtPrf)
        OutStr.Write(CShort(0))
        PutStr(TxtStr.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}").Replace(vbCrLf, "\P").Replace(vbLf, "\P"))
        PutStr(TxtSty)
        OutStr.Write(TxtCol)
        PutStr(TxtLay)
        OutStr.Write(CShort(0))
        PutStr(TxtLnk)
    End Sub

End Class
