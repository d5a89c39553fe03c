Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices

Partial Public Module AppConsSupp

    ''' <summary>
    ''' The lineweights AutoCAD offers, in hundredths of a millimetre.
    ''' </summary>
    Private ReadOnly WgtLst As Integer() = {0, 5, 9, 13, 15, 18, 20, 25, 30, 35, 40, 50, 53, 60, 70, 80, 90, 100, 106, 120, 140, 158, 200, 211}

#Region "Color functions"
    ''' <summary>
    ''' AutoCAD Color Index to an Excel colour value (red + green * 256 + blue * 65536), e.g. for the
    ''' layer colour swatch of the layer report.
    ''' </summary>
    ''' <remarks>
    ''' Index 7 is white on a dark screen and black on paper, so on the white sheet it is black, as
    ''' are ByBlock (0), ByLayer (256) and any index outside the palette.
    ''' </remarks>
    Public Function ACI2RGB(AciIdx As Short) As Integer
        Dim RtnVal As Integer = RGB(0, 0, 0)

        If AciIdx >= 1 AndAlso AciIdx <= 255 AndAlso AciIdx <> 7 Then
            Dim PalVal As Integer = EntityColor.LookUpRgb(CByte(AciIdx))
            RtnVal = RGB((PalVal >> 16) And 255, (PalVal >> 8) And 255, PalVal And 255)
        End If
        Return RtnVal
    End Function

    ''' <summary>
    ''' Colour text to an AutoCAD Color Index: "BYLAYER" gives 256, "BYBLOCK" 0, "RED" to "WHITE"
    ''' 1 to 7, and a number from 0 to 256 itself. Empty or unknown text gives 256.
    ''' </summary>
    Public Function String2Index(ColStr As String) As Integer
        Dim RtnIdx As Integer = 256

        If IsValid(ColStr) Then
            Select Case ColStr.Trim.ToUpper
                Case "BYLAYER" : RtnIdx = 256
                Case "BYBLOCK" : RtnIdx = 0
                Case "RED" : RtnIdx = 1
                Case "YELLOW" : RtnIdx = 2
                Case "GREEN" : RtnIdx = 3
                Case "CYAN" : RtnIdx = 4
                Case "BLUE" : RtnIdx = 5
                Case "MAGENTA" : RtnIdx = 6
                Case "WHITE" : RtnIdx = 7
                Case Else
                    Dim NumIdx As Integer = ToInteger(ColStr)
                    If IsNumeric(ColStr) AndAlso NumIdx >= 0 AndAlso NumIdx <= 256 Then RtnIdx = NumIdx
            End Select
        End If
        Return RtnIdx
    End Function
#End Region

#Region "Lineweight functions"
    ''' <summary>
    ''' Lineweight text to a LineWeight, the inverse of WeightToString: "ByLayer", "ByBlock",
    ''' "Default", millimetres ("0.25", "0.25 mm") or inches ("0.010""", "0.010 in"). A value between
    ''' the offered weights takes the nearest one. Empty or unknown text gives Default.
    ''' </summary>
    Public Function WeightIndex(WgtStr As String) As LineWeight
        Dim RtnWgt As Integer = -3

        If IsValid(WgtStr) Then
            Dim WgtTxt As String = WgtStr.Trim.ToUpper
            Select Case WgtTxt
                Case "BYLAYER" : RtnWgt = -1
                Case "BYBLOCK" : RtnWgt = -2
                Case "DEFAULT" : RtnWgt = -3
                Case Else
                    Dim UseInc As Boolean = WgtTxt.EndsWith("""") OrElse WgtTxt.EndsWith("IN"),
                        NumVal As Double
                    WgtTxt = WgtTxt.Replace("""", "").Replace("IN", "").Replace("MM", "").Replace(",", ".").Trim
                    If Double.TryParse(WgtTxt, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, NumVal) AndAlso NumVal >= 0 Then
                        Dim WgtVal As Double = NumVal * CDbl(If(UseInc, 2540, 100))
                        RtnWgt = WgtLst.OrderBy(Function(LstVal) Math.Abs(LstVal - WgtVal)).First
                    End If
            End Select
        End If
        Return CType(RtnWgt, LineWeight)
    End Function

    ''' <summary>
    ''' LineWeight to text as AutoCAD shows it: "ByLayer", "ByBlock", "Default", "0.25 mm" or, in
    ''' inches, "0.010""".
    ''' </summary>
    ''' <param name="LinWgt">Lineweight to show.</param>
    ''' <param name="DefWgt">Weight in hundredths of a millimetre that Default stands for (the
    ''' LWDEFAULT setting), shown instead of "Default"; -1 keeps "Default".</param>
    ''' <param name="UseMet">True for millimetres, False for inches.</param>
    Public Function WeightToString(LinWgt As LineWeight, DefWgt As Integer, UseMet As Boolean) As String
        Dim WgtVal As Integer = CInt(LinWgt),
            RtnStr As String

        If WgtVal = -3 AndAlso DefWgt >= 0 Then WgtVal = DefWgt
        Select Case WgtVal
            Case -1 : RtnStr = "ByLayer"
            Case -2 : RtnStr = "ByBlock"
            Case -3 : RtnStr = "Default"
            Case Else
                If UseMet Then
                    RtnStr = (WgtVal / 100).ToString("0.00", System.Globalization.CultureInfo.InvariantCulture) & " mm"
                Else
                    RtnStr = (WgtVal / 2540).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture) & """"
                End If
        End Select
        Return RtnStr
    End Function
#End Region

#Region "Spreadsheet file functions"
    ''' <summary>
    ''' Writes a DataTable to an .xlsx file as one sheet named after the table, holding it as an
    ''' Excel table with the column names as headers. An existing file is replaced.
    ''' </summary>
    Public Sub SaveXLSx(DatTbl As DataTable, FilNam As String)
        Using XlsWbk As New ClosedXML.Excel.XLWorkbook()
            XlsWbk.Worksheets.Add(DatTbl)
            XlsWbk.SaveAs(FilNam)
        End Using
    End Sub
#End Region

End Module
