Partial Public Module AppConsSupp

#Region "Data grid functions"
    ''' <summary>
    ''' True when a cell of the row has its own red text, the mark of an edited cell.
    ''' </summary>
    Public Function RowHasRed(PrcGrd As DataGridView, RowIdx As Integer) As Boolean
        Dim RtnBol As Boolean = False

        For Each GrdCel As DataGridViewCell In PrcGrd.Rows(RowIdx).Cells
            If GrdCel.HasStyle AndAlso GrdCel.Style.ForeColor.ToArgb = Color.Red.ToArgb Then
                RtnBol = True
                Exit For
            End If
        Next
        Return RtnBol
    End Function

    ''' <summary>
    ''' Puts the grid on the clipboard as text: the column headers, then one line a row, the cells
    ''' separated by tabs, as a spreadsheet pastes them.
    ''' </summary>
    Public Sub SendToClipboard(PrcGrd As DataGridView)
        Dim ClpTxt As New System.Text.StringBuilder

        For Each GrdRow As String() In GridToList(PrcGrd, False)
            ClpTxt.Append(String.Join(vbTab, GrdRow)).Append(vbCrLf)
        Next
        Clipboard.SetText(ClpTxt.ToString)
    End Sub

    ''' <summary>
    ''' Writes the grid into a new workbook of the running Excel, or of a new one made visible: the
    ''' headers in bold in row 1, then the rows, every cell as text.
    ''' </summary>
    ''' <param name="SelOnl">True sends only the selected rows.</param>
    Public Sub SendToExcel(PrcGrd As DataGridView, SelOnl As Boolean)
        Dim XlsApp As Object,
            GrdLst As List(Of String()) = GridToList(PrcGrd, SelOnl)

        Try
            XlsApp = GetActiveObject("Excel.Application")
        Catch ExcSub1 As Exception
            XlsApp = CreateNewObject("Excel.Application")
        End Try
        XlsApp.Visible = True
        XlsApp.Workbooks.Add()

        Dim XlsSht As Object = XlsApp.ActiveSheet
        For RowIdx As Integer = 0 To GrdLst.Count - 1
            For ColIdx As Integer = 0 To GrdLst(RowIdx).Length - 1
                Dim XlsCel As Object = XlsSht.Cells(RowIdx + 1, ColIdx + 1)
                XlsCel.NumberFormat = "@"
                XlsCel.Value = GrdLst(RowIdx)(ColIdx)
                If RowIdx = 0 Then XlsCel.Font.Bold = True
            Next
        Next
        ReleaseObject(XlsApp)
    End Sub

    ''' <summary>
    ''' Writes the grid as a table in a Word document (.rtf) in the temp folder and opens it with
    ''' its program.
    ''' </summary>
    ''' <param name="SelOnl">True sends only the selected rows.</param>
    Public Sub SendToWord(PrcGrd As DataGridView, SelOnl As Boolean)
        Dim RtfTxt As New System.Text.StringBuilder,
            RtfFil As String = Path.Combine(Path.GetTempPath, PrcGrd.Name & "_" & DateTimeKey(Nothing) & ".rtf")

        RtfTxt.Append("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs18").Append(vbCrLf)
        For Each GrdRow As String() In GridToList(PrcGrd, SelOnl)
            ' Each column is 1.5 inches (2160 twips) wide; the first row holds the headers.
            RtfTxt.Append("\trowd\trgaph108")
            For ColIdx As Integer = 1 To GrdRow.Length
                RtfTxt.Append("\cellx").Append(ColIdx * 2160)
            Next
            For Each CelTxt As String In GrdRow
                RtfTxt.Append("\pard\intbl ").Append(RtfText(CelTxt)).Append("\cell")
            Next
            RtfTxt.Append("\row").Append(vbCrLf)
        Next
        RtfTxt.Append("\pard\par}")

        File.WriteAllText(RtfFil, RtfTxt.ToString, System.Text.Encoding.ASCII)
        FileLaunch(RtfFil)
    End Sub

    ''' <summary>
    ''' Writes the grid as an HTML page in the temp folder and opens it in the browser, e.g. to print
    ''' it.
    ''' </summary>
    ''' <param name="Title">Page heading; "" takes the caption of the grid's form.</param>
    Public Sub SendToBrowser(PrcGrd As DataGridView, Title As String)
        Dim HtmTxt As New System.Text.StringBuilder,
            HtmFil As String = Path.Combine(Path.GetTempPath, PrcGrd.Name & "_" & DateTimeKey(Nothing) & ".htm"),
            HtmTit As String = Title,
            RowIdx As Integer = 0

        If IsInvalid(HtmTit) AndAlso PrcGrd.FindForm IsNot Nothing Then HtmTit = PrcGrd.FindForm.Text
        HtmTit = System.Net.WebUtility.HtmlEncode(HtmTit)

        HtmTxt.Append("<!DOCTYPE html>").Append(vbCrLf)
        HtmTxt.Append("<html><head><meta charset=""utf-8""><title>").Append(HtmTit).Append("</title></head>").Append(vbCrLf)
        HtmTxt.Append("<body><h3>").Append(HtmTit).Append("</h3>").Append(vbCrLf)
        HtmTxt.Append("<table border=""1"" cellspacing=""0"" cellpadding=""3"">").Append(vbCrLf)
        For Each GrdRow As String() In GridToList(PrcGrd, False)
            Dim CelTag As String = If(RowIdx = 0, "th", "td")
            HtmTxt.Append("<tr>")
            For Each CelTxt As String In GrdRow
                HtmTxt.Append("<").Append(CelTag).Append(">").Append(System.Net.WebUtility.HtmlEncode(CelTxt)).Append("</").Append(CelTag).Append(">")
            Next
            HtmTxt.Append("</tr>").Append(vbCrLf)
            RowIdx += 1
        Next
        HtmTxt.Append("</table></body></html>").Append(vbCrLf)

        File.WriteAllText(HtmFil, HtmTxt.ToString, New System.Text.UTF8Encoding(False))
        FileLaunch(HtmFil)
    End Sub

    ''' <summary>
    ''' The grid as text rows: first the headers, then each row that is shown (rows hidden as
    ''' deleted are left out), with the visible columns in display order.
    ''' </summary>
    Private Function GridToList(PrcGrd As DataGridView, SelOnl As Boolean) As List(Of String())
        Dim RtnLst As New List(Of String()),
            ColLst As New List(Of DataGridViewColumn)

        For Each GrdCol As DataGridViewColumn In PrcGrd.Columns
            If GrdCol.Visible Then ColLst.Add(GrdCol)
        Next
        ColLst.Sort(Function(ColOne, ColTwo) ColOne.DisplayIndex.CompareTo(ColTwo.DisplayIndex))

        RtnLst.Add(ColLst.Select(Function(GrdCol) GrdCol.HeaderText).ToArray)
        For Each GrdRow As DataGridViewRow In PrcGrd.Rows
            If GrdRow.IsNewRow OrElse Not GrdRow.Visible Then Continue For
            If SelOnl AndAlso Not GrdRow.Selected Then Continue For
            RtnLst.Add(ColLst.Select(Function(GrdCol) Convert.ToString(GrdRow.Cells(GrdCol.Index).FormattedValue)).ToArray)
        Next
        Return RtnLst
    End Function

    ''' <summary>
    ''' Text for an RTF document: "\", "{" and "}" escaped, line breaks as \line and characters
    ''' beyond ASCII as \u escapes.
    ''' </summary>
    Private Function RtfText(PrcStr As String) As String
        Dim RtnStr As New System.Text.StringBuilder

        For Each PrcChr As Char In PrcStr.Replace(vbCrLf, vbLf)
            Select Case PrcChr
                Case "\"c, "{"c, "}"c
                    RtnStr.Append("\"c).Append(PrcChr)
                Case CChar(vbLf)
                    RtnStr.Append("\line ")
                Case Else
                    Dim ChrCod As Integer = AscW(PrcChr)
                    If ChrCod > 127 Then
                        ' \u takes a signed 16-bit number; "?" stands for readers without Unicode.
                        RtnStr.Append("\u").Append(If(ChrCod > 32767, ChrCod - 65536, ChrCod)).Append("?")
                    Else
                        RtnStr.Append(PrcChr)
                    End If
            End Select
        Next
        Return RtnStr.ToString
    End Function
#End Region

End Module
