' Stand-in for Excel's Sheets collection, Worksheet, Shapes (pictures only), Picture (a selected
' picture) and ListObject (a table's name). A worksheet is a ClosedXML sheet; it keeps its own
' selection and active cell, as an Excel window does for each sheet.

''' <summary>
''' A workbook's sheets, 1-based, by index or by name.
''' </summary>
Public Class Sheets
    Implements IEnumerable

    Private ReadOnly WrkBok As Workbook

    Friend Sub New(WrkBok As Workbook)
        Me.WrkBok = WrkBok
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return WrkBok.XlsBok.Worksheets.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As Worksheet
        Get
            If TypeOf Index Is String Then Return WrkBok.Sheet(WrkBok.XlsBok.Worksheet(CStr(Index)))
            Return WrkBok.Sheet(WrkBok.XlsBok.Worksheet(CInt(Index)))
        End Get
    End Property

    ''' <summary>
    ''' A new sheet, named Sheet followed by the first free number, before the active sheet, and
    ''' made active.
    ''' </summary>
    Public Function Add() As Worksheet
        Dim ShtIdx As Integer = Count + 1
        While WrkBok.XlsBok.Worksheets.Contains("Sheet" & ShtIdx)
            ShtIdx += 1
        End While
        Dim WrkSht As Worksheet = WrkBok.Sheet(WrkBok.XlsBok.Worksheets.Add("Sheet" & ShtIdx, WrkBok.ActSht.XlsSht.Position))
        WrkSht.Activate()
        WrkBok.Saved = False
        Return WrkSht
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return WrkBok.XlsBok.Worksheets.Select(Function(XlsSht) WrkBok.Sheet(XlsSht)).ToList.GetEnumerator
    End Function

End Class

''' <summary>
''' A worksheet, with its selection (SelRng) and active cell (ActCel), A1 at first.
''' </summary>
Public Class Worksheet

    Friend ReadOnly WrkBok As Workbook
    Friend ReadOnly XlsSht As IXLWorksheet
    Friend SelRng As Range
    Friend ActCel As Range
    ' A selected picture stands for the selection instead of SelRng, until a range is selected.
    Friend SelPic As Picture

    Friend Sub New(WrkBok As Workbook, XlsSht As IXLWorksheet)
        Me.WrkBok = WrkBok
        Me.XlsSht = XlsSht
        ' The file lists the active cell among the selected ranges; the selection is the largest.
        Dim XlsRng As IXLRange = XlsSht.SelectedRanges.OrderByDescending(Function(R) CLng(R.RowCount) * R.ColumnCount).FirstOrDefault
        SelRng = If(XlsRng Is Nothing, Span(1, 1, 1, 1), Span(XlsRng.RangeAddress))
        ActCel = If(XlsSht.ActiveCell Is Nothing, Span(SelRng.R1, SelRng.C1, SelRng.R1, SelRng.C1), Span(XlsSht.ActiveCell.AsRange.RangeAddress))
    End Sub

    ''' <summary>
    ''' The range from row R1, column C1 to row R2, column C2; Mde 1 makes it a range of rows, 2 of
    ''' columns (what Rows and Columns return).
    ''' </summary>
    Friend Function Span(R1 As Integer, C1 As Integer, R2 As Integer, C2 As Integer, Optional Mde As Integer = 0) As Range
        Return New Range(Me, R1, C1, R2, C2, Mde)
    End Function

    ''' <summary>
    ''' A column's width in points: Excel's character width at 7 pixels a character (Calibri 11)
    ''' plus 5 pixels of padding, at 0.75 points a pixel; 0 when hidden.
    ''' </summary>
    Friend Function ColPts(ColIdx As Integer) As Double
        Dim XlsCol As IXLColumn = XlsSht.Column(ColIdx)
        If XlsCol.IsHidden Then Return 0
        Return If(XlsCol.Width < 1, Math.Round(XlsCol.Width * 12), Math.Truncate(XlsCol.Width * 7 + 5)) * 0.75
    End Function

    ''' <summary>
    ''' A row's height in points; 0 when hidden.
    ''' </summary>
    Friend Function RowPts(RowIdx As Integer) As Double
        Dim XlsRow As IXLRow = XlsSht.Row(RowIdx)
        Return If(XlsRow.IsHidden, 0, XlsRow.Height)
    End Function

    Public Property Name As String
        Get
            Return XlsSht.Name
        End Get
        Set(value As String)
            XlsSht.Name = value
            WrkBok.Saved = False
        End Set
    End Property

    Public ReadOnly Property Parent As Workbook
        Get
            Return WrkBok
        End Get
    End Property

    Public ReadOnly Property Cells(Optional RowIdx As Object = Nothing, Optional ColIdx As Object = Nothing) As Range
        Get
            Return Span(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber).Cells(RowIdx, ColIdx)
        End Get
    End Property

    Public ReadOnly Property Columns(Optional Index As Object = Nothing) As Range
        Get
            Return Cells.Columns(Index)
        End Get
    End Property

    ''' <summary>
    ''' The range between two corners, each a Range or an address such as B2 or $B$2:$D$5.
    ''' </summary>
    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            Dim FstRng As Range = If(TryCast(Cell1, Range), Span(XlsSht.Range(CStr(Cell1)).RangeAddress))
            If Cell2 Is Nothing Then Return FstRng
            Dim LstRng As Range = If(TryCast(Cell2, Range), Span(XlsSht.Range(CStr(Cell2)).RangeAddress))
            Return Span(Math.Min(FstRng.R1, LstRng.R1), Math.Min(FstRng.C1, LstRng.C1), Math.Max(FstRng.R2, LstRng.R2), Math.Max(FstRng.C2, LstRng.C2))
        End Get
    End Property

    Private Function Span(RngAdr As IXLRangeAddress) As Range
        Return Span(RngAdr.FirstAddress.RowNumber, RngAdr.FirstAddress.ColumnNumber, RngAdr.LastAddress.RowNumber, RngAdr.LastAddress.ColumnNumber)
    End Function

    ''' <summary>
    ''' The cells from the first to the last used one (A1 on an empty sheet).
    ''' </summary>
    Public ReadOnly Property UsedRange As Range
        Get
            Dim XlsRng As IXLRange = XlsSht.RangeUsed
            Return If(XlsRng Is Nothing, Span(1, 1, 1, 1), Span(XlsRng.RangeAddress))
        End Get
    End Property

    Public ReadOnly Property Names As Names
        Get
            Return New Names(WrkBok, Me)
        End Get
    End Property

    Public ReadOnly Property Shapes As Shapes
        Get
            Return New Shapes(Me)
        End Get
    End Property

    Public Sub Activate()
        WrkBok.ActSht = Me
        WrkBok.SelMov = True
        WrkBok.Activate()
    End Sub

End Class

''' <summary>
''' A sheet's drawing objects; only pictures are added here.
''' </summary>
Public Class Shapes

    Private ReadOnly WrkSht As Worksheet

    Friend Sub New(WrkSht As Worksheet)
        Me.WrkSht = WrkSht
    End Sub

    ''' <summary>
    ''' Embeds the picture file in the sheet at Left, Top with Width, Height (points, from the
    ''' sheet's top-left corner); it is saved with the workbook whatever LinkToFile says.
    ''' </summary>
    Public Sub AddPicture(Filename As String, LinkToFile As Object, SaveWithDocument As Object, Left As Double, Top As Double, Width As Double, Height As Double)
        ' 96 pixels an inch, 72 points.
        WrkSht.XlsSht.AddPicture(Filename).MoveTo(CInt(Left * 4 / 3), CInt(Top * 4 / 3)).WithSize(CInt(Width * 4 / 3), CInt(Height * 4 / 3))
        WrkSht.WrkBok.Saved = False
    End Sub

End Class

''' <summary>
''' A picture on a sheet, as the selection when it is selected.
''' </summary>
Public Class Picture

    Private ReadOnly WrkSht As Worksheet

    Friend Sub New(WrkSht As Worksheet)
        Me.WrkSht = WrkSht
    End Sub

    ''' <summary>
    ''' Makes the picture the selection; its sheet and workbook become active.
    ''' </summary>
    Public Sub [Select]()
        WrkSht.SelPic = Me
        WrkSht.Activate()
    End Sub

End Class

''' <summary>
''' A table on a sheet, known by its name.
''' </summary>
Public Class ListObject

    Public ReadOnly Property Name As String

    Friend Sub New(Name As String)
        Me.Name = Name
    End Sub

End Class
