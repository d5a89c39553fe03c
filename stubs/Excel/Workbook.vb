' Stand-in for Excel's Workbooks collection, Workbook, Names and Name objects, and the one built-in
' document property the code reads. A workbook is a ClosedXML workbook read from and saved to .xlsx;
' an add-in (.xla, .xlam) opened with Workbooks.Open is only noted in the session, as Excel keeps
' add-ins out of Workbooks.

''' <summary>
''' The session's open workbooks, 1-based, by index or by name.
''' </summary>
Public Class Workbooks
    Implements IEnumerable

    Private ReadOnly Ses As Session

    Friend Sub New(Ses As Session)
        Me.Ses = Ses
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Ses.Books.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As Workbook
        Get
            If TypeOf Index Is String Then
                Dim WrkBok As Workbook = Ses.Books.Find(Function(B) String.Equals(B.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If WrkBok Is Nothing Then Throw New COMException("Subscript out of range", &H8002000B)
                Return WrkBok
            End If
            Return Ses.Books(CInt(Index) - 1)
        End Get
    End Property

    ''' <summary>
    ''' A new workbook, Book1, Book2, …, with one sheet, made active.
    ''' </summary>
    Public Function Add() As Workbook
        Ses.BokCnt += 1
        Dim XlsBok As New XLWorkbook
        XlsBok.Worksheets.Add("Sheet1")
        Dim WrkBok As New Workbook(Ses, XlsBok, "Book" & Ses.BokCnt)
        Ses.Books.Add(WrkBok)
        WrkBok.Activate()
        Return WrkBok
    End Function

    ''' <summary>
    ''' Opens an .xlsx and makes it active; a workbook already open is only activated. An add-in is
    ''' loaded into the session and Nothing is returned. UpdateLinks may be Missing.Value.
    ''' </summary>
    Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
        If Not File.Exists(Filename) Then
            Throw New COMException("Sorry, we couldn't find " & Filename & ". Is it possible it was moved, renamed or deleted?", &H800A03EC)
        End If
        Dim FulNam As String = Path.GetFullPath(Filename)
        Dim FilExt As String = Path.GetExtension(FulNam).ToLowerInvariant
        If FilExt = ".xla" OrElse FilExt = ".xlam" Then
            If Not Ses.AddIns.Contains(FulNam) Then Ses.AddIns.Add(FulNam)
            Return Nothing
        End If
        Dim WrkBok As Workbook = Ses.Books.Find(Function(B) String.Equals(B.FullName, FulNam, StringComparison.OrdinalIgnoreCase))
        If WrkBok Is Nothing Then
            WrkBok = New Workbook(Ses, New XLWorkbook(FulNam), FulNam) With {.RdoOnl = TypeOf [ReadOnly] Is Boolean AndAlso CBool([ReadOnly])}
            Ses.Books.Add(WrkBok)
        End If
        WrkBok.Activate()
        Return WrkBok
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Ses.Books.ToList.GetEnumerator
    End Function

End Class

''' <summary>
''' An open workbook: its sheets (each remembering its own selection), its names and its file. A
''' new workbook's full name is its name (Book1) and its Path is empty until it is saved.
''' </summary>
Public Class Workbook

    Friend ReadOnly Ses As Session
    Friend ReadOnly XlsBok As XLWorkbook
    Friend ActSht As Worksheet
    Friend RdoOnl As Boolean
    ' The active sheet or a selection moved since the workbook was opened or saved.
    Friend SelMov As Boolean
    Private FilNam As String
    Private ReadOnly ShtMap As New Dictionary(Of IXLWorksheet, Worksheet)

    Public Property Saved As Boolean = True

    Friend Sub New(Ses As Session, XlsBok As XLWorkbook, FilNam As String)
        Me.Ses = Ses
        Me.XlsBok = XlsBok
        Me.FilNam = FilNam
        ' The sheet that was active when the file was saved is active again.
        ActSht = Sheet(If(XlsBok.Worksheets.FirstOrDefault(Function(S) S.TabActive), XlsBok.Worksheet(1)))
    End Sub

    ''' <summary>
    ''' The one Worksheet object of a ClosedXML sheet, so that its selection is kept.
    ''' </summary>
    Friend Function Sheet(XlsSht As IXLWorksheet) As Worksheet
        Dim WrkSht As Worksheet = Nothing
        If Not ShtMap.TryGetValue(XlsSht, WrkSht) Then
            WrkSht = New Worksheet(Me, XlsSht)
            ShtMap.Add(XlsSht, WrkSht)
        End If
        Return WrkSht
    End Function

    ''' <summary>
    ''' The range of an address such as Sheet1!B2:D5, 'My sheet'!C3 or B2 (on the active sheet), or
    ''' the picture of that name on the sheet (Sheet1!Picture 1).
    ''' </summary>
    Friend Function Locate(AdrStr As String) As Object
        Dim SepIdx As Integer = AdrStr.LastIndexOf("!"c)
        If SepIdx < 0 Then Return ActSht.Range(AdrStr)
        Dim ShtNam As String = AdrStr.Substring(0, SepIdx).TrimStart("="c)
        If ShtNam.StartsWith("'") AndAlso ShtNam.EndsWith("'") Then ShtNam = ShtNam.Substring(1, ShtNam.Length - 2).Replace("''", "'")
        Dim WrkSht As Worksheet = Sheet(XlsBok.Worksheet(ShtNam))
        If WrkSht.XlsSht.Pictures.Contains(AdrStr.Substring(SepIdx + 1)) Then Return New Picture(WrkSht)
        Return WrkSht.Range(AdrStr.Substring(SepIdx + 1))
    End Function

    Public ReadOnly Property Name As String
        Get
            Return Application.FilePart(FilNam)
        End Get
    End Property

    Public ReadOnly Property FullName As String
        Get
            Return FilNam
        End Get
    End Property

    Public ReadOnly Property Path As String
        Get
            Return If(IO.Path.GetDirectoryName(FilNam), "")
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return ActSht
        End Get
    End Property

    Public ReadOnly Property Sheets As Sheets
        Get
            Return New Sheets(Me)
        End Get
    End Property

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return New Sheets(Me)
        End Get
    End Property

    Public ReadOnly Property Names As Names
        Get
            Return New Names(Me, Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Only "Last Save Time" is kept: the file's modified time from its document properties.
    ''' </summary>
    Public ReadOnly Property BuiltinDocumentProperties(Index As String) As DocumentProperty
        Get
            If Not String.Equals(Index, "Last Save Time", StringComparison.OrdinalIgnoreCase) Then
                Throw New COMException("Invalid procedure call or argument", &H800A0005)
            End If
            Return New DocumentProperty(Index, XlsBok.Properties.Modified)
        End Get
    End Property

    Public Sub Activate()
        Ses.ActBook = Me
    End Sub

    Public Sub Save()
        If RdoOnl Then Throw New COMException("'" & Name & "' is read-only. To save a copy, click OK, then give the workbook a new name in the Save As dialog box.", &H800A03EC)
        ' A workbook never saved goes, as Book1.xlsx, into the documents folder.
        If Path = "" Then
            SaveAs(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Name & ".xlsx"))
        Else
            SaveAs(FilNam)
        End If
    End Sub

    ''' <summary>
    ''' Saves as .xlsx with the save time, the active sheet and each sheet's selection, as Excel does.
    ''' </summary>
    Public Sub SaveAs(Filename As String)
        XlsBok.Properties.Modified = Date.Now
        For Each WrkSht As Worksheet In ShtMap.Values
            WrkSht.XlsSht.TabActive = WrkSht Is ActSht
            WrkSht.XlsSht.TabSelected = WrkSht Is ActSht
            WrkSht.XlsSht.SelectedRanges.RemoveAll()
            WrkSht.XlsSht.SelectedRanges.Add(WrkSht.SelRng.XlsRng)
            WrkSht.XlsSht.ActiveCell = WrkSht.ActCel.XlsRng.FirstCell
        Next
        XlsBok.SaveAs(Filename)
        FilNam = IO.Path.GetFullPath(Filename)
        RdoOnl = False
        Saved = True
        SelMov = False
    End Sub

    ''' <summary>
    ''' Closes the workbook, saving it first only when SaveChanges is True; the last workbook opened
    ''' before it becomes active.
    ''' </summary>
    Public Sub Close(Optional SaveChanges As Object = Nothing)
        If TypeOf SaveChanges Is Boolean AndAlso CBool(SaveChanges) Then Save()
        Ses.Books.Remove(Me)
        If Ses.ActBook Is Me Then Ses.ActBook = Ses.Books.LastOrDefault
        XlsBok.Dispose()
    End Sub

End Class

''' <summary>
''' A document property: its name and value.
''' </summary>
Public Class DocumentProperty

    Public ReadOnly Property Name As String
    Public ReadOnly Property Value As Object

    Friend Sub New(Name As String, Value As Object)
        Me.Name = Name
        Me.Value = Value
    End Sub

End Class

''' <summary>
''' The names of a workbook (WrkSht Nothing) or those local to one of its sheets, 1-based, by index
''' or by name.
''' </summary>
Public Class Names
    Implements IEnumerable

    Private ReadOnly WrkBok As Workbook
    Private ReadOnly WrkSht As Worksheet

    Friend Sub New(WrkBok As Workbook, WrkSht As Worksheet)
        Me.WrkBok = WrkBok
        Me.WrkSht = WrkSht
    End Sub

    Private ReadOnly Property XlsNms As IXLDefinedNames
        Get
            Return If(WrkSht Is Nothing, WrkBok.XlsBok.DefinedNames, WrkSht.XlsSht.DefinedNames)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return XlsNms.Count
        End Get
    End Property

    ''' <summary>
    ''' A name by its 1-based index or by name, ignoring case; a workbook's names also find the
    ''' active sheet's local names, as Application.Names does.
    ''' </summary>
    Default Public ReadOnly Property Item(Index As Object) As Excel.Name
        Get
            If Not TypeOf Index Is String Then Return New Excel.Name(WrkBok, WrkSht, XlsNms.ElementAt(CInt(Index) - 1))
            Dim XlsNam As IXLDefinedName = Nothing
            If XlsNms.TryGetValue(CStr(Index), XlsNam) Then Return New Excel.Name(WrkBok, WrkSht, XlsNam)
            If WrkSht Is Nothing AndAlso WrkBok.ActSht.XlsSht.DefinedNames.TryGetValue(CStr(Index), XlsNam) Then
                Return New Excel.Name(WrkBok, WrkBok.ActSht, XlsNam)
            End If
            Throw New COMException("Invalid procedure call or argument", &H800A0005)
        End Get
    End Property

    ''' <summary>
    ''' Defines a name, or moves an existing one, to a Range object given as RefersTo or
    ''' RefersToR1C1, or to an A1 formula string such as =Sheet1!$A$1:$C$5 given as RefersTo.
    ''' </summary>
    Public Function Add(Name As String, Optional RefersTo As Object = Nothing, Optional RefersToR1C1 As Object = Nothing) As Excel.Name
        Dim RefObj As Object = If(RefersTo, RefersToR1C1)
        Dim XlsNam As IXLDefinedName = Nothing
        ' A range goes in as Excel writes it, Sheet1!$A$1 for one cell.
        Dim RefStr As String = If(TypeOf RefObj Is Range, DirectCast(RefObj, Range).External, CStr(RefObj).TrimStart("="c))
        If XlsNms.TryGetValue(Name, XlsNam) Then XlsNam.SetRefersTo(RefStr) Else XlsNam = XlsNms.Add(Name, RefStr)
        WrkBok.Saved = False
        Return New Excel.Name(WrkBok, WrkSht, XlsNam)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return XlsNms.Select(Function(XlsNam) New Excel.Name(WrkBok, WrkSht, XlsNam)).ToList.GetEnumerator
    End Function

End Class

''' <summary>
''' A defined name. A name local to a sheet is called Sheet1!Name, as in Excel.
''' </summary>
Public Class Name

    Private ReadOnly WrkBok As Workbook
    Private ReadOnly WrkSht As Worksheet
    Private ReadOnly XlsNam As IXLDefinedName

    Friend Sub New(WrkBok As Workbook, WrkSht As Worksheet, XlsNam As IXLDefinedName)
        Me.WrkBok = WrkBok
        Me.WrkSht = WrkSht
        Me.XlsNam = XlsNam
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return If(WrkSht Is Nothing, "", WrkSht.Name & "!") & XlsNam.Name
        End Get
    End Property

    ''' <summary>
    ''' The formula, e.g. =Sheet1!$A$1:$C$5 or ='My sheet'!$A$1.
    ''' </summary>
    Public ReadOnly Property RefersTo As String
        Get
            Return "=" & XlsNam.RefersTo
        End Get
    End Property

    Public ReadOnly Property RefersToRange As Range
        Get
            Dim XlsRng As IXLRange = XlsNam.Ranges.First
            Dim RngAdr As IXLRangeAddress = XlsRng.RangeAddress
            Return WrkBok.Sheet(XlsRng.Worksheet).Span(RngAdr.FirstAddress.RowNumber, RngAdr.FirstAddress.ColumnNumber, RngAdr.LastAddress.RowNumber, RngAdr.LastAddress.ColumnNumber)
        End Get
    End Property

    ''' <summary>
    ''' True when the name's first range is the given range.
    ''' </summary>
    Friend Function Covers(WrkRng As Range) As Boolean
        Dim XlsRng As IXLRange = XlsNam.Ranges.FirstOrDefault
        If XlsRng Is Nothing OrElse XlsRng.Worksheet IsNot WrkRng.Sht.XlsSht Then Return False
        Dim RngAdr As IXLRangeAddress = XlsRng.RangeAddress
        Return RngAdr.FirstAddress.RowNumber = WrkRng.R1 AndAlso RngAdr.FirstAddress.ColumnNumber = WrkRng.C1 AndAlso
               RngAdr.LastAddress.RowNumber = WrkRng.R2 AndAlso RngAdr.LastAddress.ColumnNumber = WrkRng.C2
    End Function

    Public Sub Delete()
        XlsNam.Delete()
        WrkBok.Saved = False
    End Sub

End Class
