' Stand-in for Excel's Range object (a block of cells, or of whole rows or columns, on one sheet) and
' its Font, over the cells of a ClosedXML sheet.

Imports System.Globalization

''' <summary>
''' Rows R1 to R2 and columns C1 to C2 of a sheet. Mde says what Count, Item and For Each go through:
''' 0 the cells (row by row), 1 the rows, 2 the columns.
''' </summary>
Public Class Range
    Implements IEnumerable

    Friend ReadOnly Sht As Worksheet
    Friend ReadOnly R1, C1, R2, C2 As Integer
    Private ReadOnly Mde As Integer

    Friend Sub New(Sht As Worksheet, R1 As Integer, C1 As Integer, R2 As Integer, C2 As Integer, Mde As Integer)
        If R1 < 1 OrElse C1 < 1 OrElse R2 > XLHelper.MaxRowNumber OrElse C2 > XLHelper.MaxColumnNumber Then
            Throw New COMException("Application-defined or object-defined error", &H800A03EC)
        End If
        Me.Sht = Sht
        Me.R1 = R1 : Me.C1 = C1 : Me.R2 = R2 : Me.C2 = C2
        Me.Mde = Mde
    End Sub

    Friend ReadOnly Property XlsRng As IXLRange
        Get
            Return Sht.XlsSht.Range(R1, C1, R2, C2)
        End Get
    End Property

    Private ReadOnly Property XlsCel As IXLCell
        Get
            Return Sht.XlsSht.Cell(R1, C1)
        End Get
    End Property

    ''' <summary>
    ''' Marks the workbook as changed since it was saved.
    ''' </summary>
    Private Sub Changed()
        Sht.WrkBok.Saved = False
    End Sub

    Public ReadOnly Property Worksheet As Worksheet
        Get
            Return Sht
        End Get
    End Property

    Public ReadOnly Property Parent As Worksheet
        Get
            Return Sht
        End Get
    End Property

    Public ReadOnly Property Row As Integer
        Get
            Return R1
        End Get
    End Property

    Public ReadOnly Property Column As Integer
        Get
            Return C1
        End Get
    End Property

    Public ReadOnly Property Count As Long
        Get
            Select Case Mde
                Case 1 : Return R2 - R1 + 1
                Case 2 : Return C2 - C1 + 1
                Case Else : Return CLng(R2 - R1 + 1) * (C2 - C1 + 1)
            End Select
        End Get
    End Property

    Public ReadOnly Property Rows(Optional Index As Object = Nothing) As Range
        Get
            Dim RowRng As Range = Sht.Span(R1, C1, R2, C2, 1)
            Return If(Index Is Nothing, RowRng, RowRng(Index))
        End Get
    End Property

    Public ReadOnly Property Columns(Optional Index As Object = Nothing) As Range
        Get
            Dim ColRng As Range = Sht.Span(R1, C1, R2, C2, 2)
            Return If(Index Is Nothing, ColRng, ColRng(Index))
        End Get
    End Property

    Public ReadOnly Property Cells(Optional RowIdx As Object = Nothing, Optional ColIdx As Object = Nothing) As Range
        Get
            If RowIdx Is Nothing Then Return Sht.Span(R1, C1, R2, C2)
            Return Sht.Span(R1, C1, R2, C2)(RowIdx, ColIdx)
        End Get
    End Property

    ''' <summary>
    ''' rng(i) is the i-th row, column or cell (cells counted row by row); rng(r, c) the cell at row
    ''' r, column c counted from the range's first cell, 1-based.
    ''' </summary>
    Default Public ReadOnly Property Item(RowIdx As Object, Optional ColIdx As Object = Nothing) As Range
        Get
            Dim ItmIdx As Integer = CInt(RowIdx) - 1
            If ColIdx IsNot Nothing Then Return Sht.Span(R1 + ItmIdx, C1 + CInt(ColIdx) - 1, R1 + ItmIdx, C1 + CInt(ColIdx) - 1)
            Select Case Mde
                Case 1 : Return Sht.Span(R1 + ItmIdx, C1, R1 + ItmIdx, C2)
                Case 2 : Return Sht.Span(R1, C1 + ItmIdx, R2, C1 + ItmIdx)
                Case Else
                    Dim ColCnt As Integer = C2 - C1 + 1
                    Return Sht.Span(R1 + ItmIdx \ ColCnt, C1 + ItmIdx Mod ColCnt, R1 + ItmIdx \ ColCnt, C1 + ItmIdx Mod ColCnt)
            End Select
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Dim ItmLst As New List(Of Range)
        For ItmIdx As Integer = 1 To CInt(Count)
            ItmLst.Add(Item(ItmIdx))
        Next
        Return ItmLst.GetEnumerator
    End Function

    ''' <summary>
    ''' The absolute address, $A$1 or $A$1:$C$5.
    ''' </summary>
    Public ReadOnly Property Address As String
        Get
            Dim AdrStr As String = "$" & XLHelper.GetColumnLetterFromNumber(C1) & "$" & R1
            If R2 = R1 AndAlso C2 = C1 Then Return AdrStr
            Return AdrStr & ":$" & XLHelper.GetColumnLetterFromNumber(C2) & "$" & R2
        End Get
    End Property

    ''' <summary>
    ''' The address with the sheet's name, quoted where Excel quotes it: Sheet1!$A$1, 'My sheet'!$A$1.
    ''' </summary>
    Friend ReadOnly Property External As String
        Get
            Dim ShtNam As String = Sht.Name
            If Not System.Text.RegularExpressions.Regex.IsMatch(ShtNam, "^[A-Za-z_][A-Za-z0-9_.]*$") Then ShtNam = "'" & ShtNam.Replace("'", "''") & "'"
            Return ShtNam & "!" & Address
        End Get
    End Property

    ''' <summary>
    ''' A range here is always one area.
    ''' </summary>
    Public ReadOnly Property Areas As List(Of Range)
        Get
            Return New List(Of Range) From {Me}
        End Get
    End Property

    ''' <summary>
    ''' The first cell's value: Nothing when empty, else a Double, String, Boolean or Date. Setting
    ''' it sets every cell; a string is read as Excel reads typing: a leading ' keeps it as text, as
    ''' does the text format @, a leading = makes a formula, and a number becomes a number.
    ''' </summary>
    Public Property Value As Object
        Get
            Dim CelVal As XLCellValue = XlsCel.Value
            Select Case CelVal.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return CelVal.GetBoolean
                Case XLDataType.Number : Return CelVal.GetNumber
                Case XLDataType.Text : Return CelVal.GetText
                Case XLDataType.DateTime : Return CelVal.GetDateTime
                Case XLDataType.TimeSpan : Return CelVal.GetTimeSpan.TotalDays
                Case Else : Return CelVal.ToString
            End Select
        End Get
        Set(value As Object)
            For Each CelObj As IXLCell In XlsRng.Cells
                Dim TxtStr As String = TryCast(value, String)
                Dim NumVal As Double
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    CelObj.Value = Blank.Value
                ElseIf TxtStr Is Nothing Then
                    CelObj.Value = XLCellValue.FromObject(value, CultureInfo.CurrentCulture)
                ElseIf TxtStr.StartsWith("'") Then
                    CelObj.Value = TxtStr.Substring(1)
                    CelObj.Style.IncludeQuotePrefix = True
                ElseIf CelObj.Style.NumberFormat.Format = "@" OrElse CelObj.Style.NumberFormat.NumberFormatId = 49 Then
                    CelObj.Value = TxtStr
                ElseIf TxtStr.StartsWith("=") AndAlso TxtStr.Length > 1 Then
                    CelObj.FormulaA1 = TxtStr.Substring(1)
                ElseIf Double.TryParse(TxtStr, NumberStyles.Float, CultureInfo.CurrentCulture, NumVal) Then
                    CelObj.Value = NumVal
                Else
                    CelObj.Value = TxtStr
                End If
            Next
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' The first cell as displayed, through its number format.
    ''' </summary>
    Public ReadOnly Property Text As String
        Get
            Return XlsCel.GetFormattedString
        End Get
    End Property

    ''' <summary>
    ''' The first cell's formula (=…), or its constant as typed, or "" when empty.
    ''' </summary>
    Public ReadOnly Property Formula As String
        Get
            If XlsCel.HasFormula Then Return "=" & XlsCel.FormulaA1
            Return XlsCel.Value.ToString(CultureInfo.InvariantCulture)
        End Get
    End Property

    ''' <summary>
    ''' The defined name (of the workbook, else of the sheet) that refers to exactly this range; an
    ''' error when there is none. Setting a string defines a workbook name for the range.
    ''' </summary>
    Public Property Name As Object
        Get
            For Each NamObj As Excel.Name In Sht.WrkBok.Names.Cast(Of Excel.Name).Concat(Sht.Names.Cast(Of Excel.Name))
                If NamObj.Covers(Me) Then Return NamObj
            Next
            Throw New COMException("Application-defined or object-defined error", &H800A03EC)
        End Get
        Set(value As Object)
            Sht.WrkBok.Names.Add(CStr(value), Me)
        End Set
    End Property

    ''' <summary>
    ''' The block around this range up to the first empty row and column on each side.
    ''' </summary>
    Public ReadOnly Property CurrentRegion As Range
        Get
            Dim RegTop As Integer = R1, RegLft As Integer = C1, RegBot As Integer = R2, RegRgt As Integer = C2
            Dim HasDat = Function(RowFst As Integer, ColFst As Integer, RowLst As Integer, ColLst As Integer) _
                RowFst >= 1 AndAlso ColFst >= 1 AndAlso RowLst <= XLHelper.MaxRowNumber AndAlso ColLst <= XLHelper.MaxColumnNumber AndAlso
                Sht.XlsSht.Range(RowFst, ColFst, RowLst, ColLst).CellsUsed.Any
            Dim RegGrw As Boolean = True
            While RegGrw
                RegGrw = False
                Dim ColFst As Integer = Math.Max(RegLft - 1, 1), ColLst As Integer = Math.Min(RegRgt + 1, XLHelper.MaxColumnNumber)
                If HasDat(RegTop - 1, ColFst, RegTop - 1, ColLst) Then RegTop -= 1 : RegGrw = True
                If HasDat(RegBot + 1, ColFst, RegBot + 1, ColLst) Then RegBot += 1 : RegGrw = True
                If HasDat(RegTop, RegLft - 1, RegBot, RegLft - 1) Then RegLft -= 1 : RegGrw = True
                If HasDat(RegTop, RegRgt + 1, RegBot, RegRgt + 1) Then RegRgt += 1 : RegGrw = True
            End While
            Return Sht.Span(RegTop, RegLft, RegBot, RegRgt)
        End Get
    End Property

    ''' <summary>
    ''' The table that holds the range's first cell, or Nothing.
    ''' </summary>
    Public ReadOnly Property ListObject As ListObject
        Get
            Dim XlsTbl As IXLTable = Sht.XlsSht.Tables.FirstOrDefault(Function(T) T.RangeAddress.FirstAddress.RowNumber <= R1 AndAlso R1 <= T.RangeAddress.LastAddress.RowNumber AndAlso
                                                                            T.RangeAddress.FirstAddress.ColumnNumber <= C1 AndAlso C1 <= T.RangeAddress.LastAddress.ColumnNumber)
            Return If(XlsTbl Is Nothing, Nothing, New ListObject(XlsTbl.Name))
        End Get
    End Property

    ''' <summary>
    ''' Makes the range the selection, its first cell the active cell, and its sheet and workbook
    ''' active.
    ''' </summary>
    Public Sub [Select]()
        Sht.SelRng = Sht.Span(R1, C1, R2, C2)
        Sht.SelPic = Nothing
        Sht.ActCel = Sht.Span(R1, C1, R1, C1)
        Sht.Activate()
    End Sub

    ''' <summary>
    ''' Makes the first cell the active cell; the selection stays when it holds the range, otherwise
    ''' the range becomes the selection.
    ''' </summary>
    Public Sub Activate()
        With Sht.SelRng
            If R1 < .R1 OrElse R2 > .R2 OrElse C1 < .C1 OrElse C2 > .C2 Then [Select]()
        End With
        Sht.ActCel = Sht.Span(R1, C1, R1, C1)
        Sht.Activate()
    End Sub

    ''' <summary>
    ''' Fits the rows (for Rows) or else the columns to the range's contents.
    ''' </summary>
    Public Sub AutoFit()
        If Mde = 1 Then
            For RowIdx As Integer = R1 To R2
                Sht.XlsSht.Row(RowIdx).AdjustToContents(C1, C2)
            Next
        Else
            For ColIdx As Integer = C1 To C2
                Sht.XlsSht.Column(ColIdx).AdjustToContents(R1, R2)
            Next
        End If
        Changed()
    End Sub

    Public Property ColumnWidth As Double
        Get
            Return Sht.XlsSht.Column(C1).Width
        End Get
        Set(value As Double)
            Sht.XlsSht.Columns(C1, C2).Width = value
            Changed()
        End Set
    End Property

    Public Property RowHeight As Double
        Get
            Return Sht.XlsSht.Row(R1).Height
        End Get
        Set(value As Double)
            Sht.XlsSht.Rows(R1, R2).Height = value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' Distance in points from the sheet's left edge.
    ''' </summary>
    Public ReadOnly Property Left As Double
        Get
            Return Enumerable.Range(1, C1 - 1).Sum(Function(ColIdx) Sht.ColPts(ColIdx))
        End Get
    End Property

    ''' <summary>
    ''' Distance in points from the sheet's top edge.
    ''' </summary>
    Public ReadOnly Property Top As Double
        Get
            Return Enumerable.Range(1, R1 - 1).Sum(Function(RowIdx) Sht.RowPts(RowIdx))
        End Get
    End Property

    Public ReadOnly Property Width As Double
        Get
            Return Enumerable.Range(C1, C2 - C1 + 1).Sum(Function(ColIdx) Sht.ColPts(ColIdx))
        End Get
    End Property

    Public Property WrapText As Boolean
        Get
            Return XlsCel.Style.Alignment.WrapText
        End Get
        Set(value As Boolean)
            XlsRng.Style.Alignment.WrapText = value
            Changed()
        End Set
    End Property

    Public Property NumberFormat As String
        Get
            Return XlsCel.Style.NumberFormat.Format
        End Get
        Set(value As String)
            XlsRng.Style.NumberFormat.Format = value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' Excel's constants: -4131 left, -4108 center, -4152 right, anything else general.
    ''' </summary>
    Public WriteOnly Property HorizontalAlignment As Integer
        Set(value As Integer)
            Select Case value
                Case -4131 : XlsRng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                Case -4108 : XlsRng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                Case -4152 : XlsRng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                Case Else : XlsRng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.General
            End Select
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' Excel's constants: -4160 top, -4108 center, anything else bottom.
    ''' </summary>
    Public WriteOnly Property VerticalAlignment As Integer
        Set(value As Integer)
            Select Case value
                Case -4160 : XlsRng.Style.Alignment.Vertical = XLAlignmentVerticalValues.Top
                Case -4108 : XlsRng.Style.Alignment.Vertical = XLAlignmentVerticalValues.Center
                Case Else : XlsRng.Style.Alignment.Vertical = XLAlignmentVerticalValues.Bottom
            End Select
            Changed()
        End Set
    End Property

    Public ReadOnly Property Font As Font
        Get
            Return New Font(Me)
        End Get
    End Property

    Public Sub AddComment(Text As String)
        XlsCel.CreateComment.AddText(Text)
        Changed()
    End Sub

End Class

''' <summary>
''' The font of a range's cells; reading gives the first cell's.
''' </summary>
Public Class Font

    Private ReadOnly WrkRng As Range

    Friend Sub New(WrkRng As Range)
        Me.WrkRng = WrkRng
    End Sub

    Private ReadOnly Property XlsFnt As IXLFont
        Get
            Return WrkRng.XlsRng.Style.Font
        End Get
    End Property

    Public Property Bold As Boolean
        Get
            Return XlsFnt.Bold
        End Get
        Set(value As Boolean)
            XlsFnt.Bold = value
            WrkRng.Sht.WrkBok.Saved = False
        End Set
    End Property

    Public Property Name As String
        Get
            Return XlsFnt.FontName
        End Get
        Set(value As String)
            XlsFnt.FontName = value
            WrkRng.Sht.WrkBok.Saved = False
        End Set
    End Property

    ''' <summary>
    ''' Excel's colour number: red + 256 * green + 65536 * blue.
    ''' </summary>
    Public Property Color As Integer
        Get
            Return AddInMacro.ColorNumber(XlsFnt.FontColor, WrkRng.Sht.WrkBok.XlsBok)
        End Get
        Set(value As Integer)
            XlsFnt.FontColor = XLColor.FromArgb(value And &HFF, (value >> 8) And &HFF, (value >> 16) And &HFF)
            WrkRng.Sht.WrkBok.Saved = False
        End Set
    End Property

End Class
