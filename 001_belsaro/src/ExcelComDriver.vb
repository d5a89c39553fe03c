' Wraps a late-bound Excel Application COM object so the program can attach to a running Excel or
' start a hidden one, open and close workbooks, write cells and tables, select and name ranges,
' and hand a range to an add-in macro that writes a temp file. The constructor decides ownership:
' attaching leaves _AppOpn False, while creating a new instance sets it True, and Dispose quits
' Excel only when it is True. Most members act on whatever Excel currently has active
' (ActiveWorkbook, ActiveSheet, ActiveCell, Selection), so call order matters, for example
' CellActivate before CellSetString or CellSetRotation. Many failures are swallowed, and some are
' kept in LastError.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class ExcelComDriver
    Implements IDisposable

    ''' <summary>
    ''' Late-bound Excel.Application, so every member call is resolved at run time; stays Nothing
    ''' when neither attaching nor creating succeeded, which Connected reports.
    ''' </summary>
    Private _AppObj As Object = Nothing
    ''' <summary>
    ''' True when this driver created the Excel instance; Dispose uses it to decide whether to quit
    ''' Excel.
    ''' </summary>
    Private _AppOpn As Boolean = False
    Private _LstErr As String = ""
    Private _AppPid As Integer = 0
    ''' <summary>
    ''' Set by FileOpen after it opens a local workbook itself.
    ''' </summary>
    Private _XlsOpn As Boolean = False
    ''' <summary>
    ''' Makes Dispose run its cleanup once; later calls do nothing.
    ''' </summary>
    Private _Disposed As Boolean = False

    Public Sub Activate()
        ' Takes the first process named EXCEL in the returned array, without regard to which
        ' instance _AppObj holds; with no Excel process running, indexing (0) throws.
        AppActivate(Process.GetProcessesByName("EXCEL")(0).Id)
    End Sub

    Public Property AppOpened As Boolean
        Get
            Return _AppOpn
        End Get

        Set(value As Boolean)
            ' Changing this also changes whether Dispose shuts Excel down.
            _AppOpn = value
        End Set
    End Property

    Public Sub AutoFit()

        ' Every used column is first widened to 100 so the row AutoFit computes heights for
        ' wrapped text at a wide width; the columns are then shrunk to fit their content.
        Dim C As Integer = _AppObj.ActiveSheet.UsedRange.Columns.Count
        For I As Integer = 1 To C
            _AppObj.ActiveSheet.UsedRange.Columns(I).ColumnWidth = 100
        Next
        ' The column AutoFit below works on Selection, so the used range must be selected first.
        _AppObj.ActiveSheet.UsedRange.Select()
        _AppObj.ActiveSheet.UsedRange.Rows.AutoFit()

        'Autofit the columns
        _AppObj.Selection.Columns.AutoFit()

    End Sub

    Public Function CheckSelection() As Boolean
        Dim R As Boolean = False
        Try
            ' A single selected cell is expanded to the whole used range and True is returned; a
            ' larger selection is left alone and gives False, as does any COM error.
            If _AppObj.Selection.Rows.Count = 1 And _AppObj.Selection.Columns.Count = 1 Then
                _AppObj.ActiveSheet.UsedRange.Select()
                R = True
            End If
        Catch ex As Exception

        End Try
        Return R
    End Function

    Public Function GetDateTime(ByVal FileNm As String) As String
        Dim RV As String = ""
        Try
            ' For a local path the file system's last write time is used; otherwise the active
            ' workbook's Last Save Time property is read, whichever workbook that is. Returns ""
            ' on error.
            If IO.File.Exists(FileNm) Then
                RV = IO.File.GetLastWriteTime(FileNm).ToString
            Else
                RV = _AppObj.ActiveWorkbook.BuiltinDocumentProperties("Last Save Time").Value
            End If
        Catch ex As Exception

        End Try
        Return RV
    End Function

    Public Sub CellActivate(ByVal RowInd As Integer, ByVal ColInd As Integer)
        ' Takes zero-based indices and converts them to Excel's one-based Cells, so (0, 0)
        ' activates A1.
        _AppObj.ActiveWorkbook.ActiveSheet.Cells(RowInd + 1, ColInd + 1).Activate()
    End Sub

    Public Sub CellSetRotation(ByVal CelRot As Double)
        _AppObj.ActiveCell.Orientation = CelRot
    End Sub

    Public Sub CellSetString(ByVal TxtStr As String)
        _AppObj.ActiveCell.WrapText = True
        ' Text format is set before the value so Excel stores the string literally; "007" stays
        ' "007" rather than becoming the number 7.
        _AppObj.ActiveCell.NumberFormat = "@"
        _AppObj.ActiveCell.Value = TxtStr
    End Sub

    Public ReadOnly Property Columns As Integer
        Get
            Try
                ' Gives 0 when the selection has no Columns member (e.g. a shape is selected) or
                ' there is no Excel object.
                Return _AppObj.Selection.Columns.Count
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    Public Function Connected() As Boolean
        Connected = _AppObj IsNot Nothing
    End Function

    Public Function CurrentRange() As String
        Dim RV As String = ""
        Try
            ' Reading Name.Name throws when the current region is not a defined name, which leaves
            ' "". A name such as "Sheet1!Data" yields "Data"; names containing Print_Area give "".
            Dim D As Object = _AppObj.ActiveCell.CurrentRegion
            If D IsNot Nothing Then
                Dim Nm As String = D.Name.Name
                If Not Nm.Contains("Print_Area") Then
                    If Nm.Contains("!") Then
                        RV = Nm.Substring(Nm.IndexOf("!") + 1)
                    Else
                        RV = Nm
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return RV
    End Function

    ''' <summary>
    ''' Headers go in the row of the selection's top-left cell and each data row below. With the
    ''' selection at C5 and a table of 2 columns and 3 rows, headers fill C5:D5 and data C6:D8.
    ''' Every cell is forced to text format, exceptions propagate to the caller, and True is
    ''' returned only after the final AutoFit.
    ''' </summary>
    Public Function ExportTable(ByVal DatTbl As DataTable) As Boolean
        ExportTable = Nothing
        Dim CI As Integer = 0
        Dim RI As Integer = _AppObj.Selection.Row
        Dim CL As Integer = _AppObj.Selection.Column
        For Each D As DataColumn In DatTbl.Columns
            _AppObj.Cells(RI, CL + CI).Activate()
            _AppObj.ActiveCell.WrapText = False
            ' -4108 is Excel's xlCenter, centering the header text.
            _AppObj.ActiveCell.HorizontalAlignment = -4108
            _AppObj.ActiveCell.NumberFormat = "@"
            _AppObj.ActiveCell.Value = D.ColumnName
            _AppObj.ActiveCell.Font.Bold = True
            CI += 1
        Next
        ' Starting at 1 places the first data row directly under the headers.
        Dim RW As Integer = 1
        For Each DR As DataRow In DatTbl.Rows
            For CI = 0 To DatTbl.Columns.Count - 1
                _AppObj.Cells(RI + RW, CL + CI).Activate()
                _AppObj.ActiveCell.NumberFormat = "@"
                _AppObj.ActiveCell.Value = DR(CI)
            Next
            RW += 1
        Next
        AutoFit()
        ExportTable = True
    End Function

    Public Function FileClose(ByVal FilNam As String) As Boolean
        ' Returns True only when a workbook with that full name was open and was closed without
        ' saving; otherwise Nothing, which reads as False. Errors are kept in LastError.
        FileClose = Nothing
        Try
            Dim FilDex As Integer = FileIndex(FilNam)
            If FilDex > -1 Then
                _AppObj.Workbooks(FilDex).Close(False)
                FileClose = True
            End If
        Catch ex As Exception
            _LstErr = ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Compares full paths without regard to case across the one-based Workbooks collection,
    ''' activating the match as a side effect. Returns the one-based index that Workbooks() expects,
    ''' or -1 when the file is not open.
    ''' </summary>
    Private Function FileIndex(ByVal FilNam As String) As Integer
        FileIndex = -1
        Dim Ai As Object = _AppObj.Workbooks
        For I As Integer = 1 To Ai.Count
            If CStr(Ai(I).FullName).ToUpper = FilNam.ToUpper Then
                _AppObj.Workbooks(I).Activate()
                FileIndex = I
                Exit For
            End If
        Next
    End Function

    Public Function FileName() As String
        Return _AppObj.ActiveWorkbook.FullName
    End Function

    ''' <summary>
    ''' URLs are handled with a separate Excel object Ao rather than _AppObj, activating the
    ''' workbook if already open there or opening it. Local paths are skipped when already open
    ''' (FileIndex activates them), otherwise opened read/write, or read-only when in use. Returns
    ''' True whenever no exception occurs, including when nothing new was opened.
    ''' </summary>
    Public Function FileOpen(ByVal FilNam As String) As Boolean
        FileOpen = False
        Try
            '973 - Enable remote XLS loading
            If FilNam.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
                Dim Ao As Object = Nothing
                Try
                    '973 - Work with a running Excel instance
                    Ao = Marshal.GetActiveObject("Excel.Application")
                    Ao.Visible = True

                Catch ex As Exception
                    '973 - Or start a new Excel instance
                    Ao = CreateObject("Excel.Application")
                    Ao.Visible = True
                End Try
                If Ao Is Nothing Then Exit Function
                '973 - Look through all open documents to see if the current one is open
                Dim FilOpn As Boolean = False
                For Each Xi As Object In Ao.Workbooks
                    ' CompareMethod.Text makes the URL comparison case-insensitive; each matching
                    ' workbook is activated.
                    If StrComp(Xi.FullName, FilNam, CompareMethod.Text) = 0 Then
                        FilOpn = True
                        Xi.Activate()
                    End If
                Next
                If Not FilOpn Then
                    '973 - If not open, open it
                    Ao.Workbooks.Open(FilNam)
                End If
            Else
                If FileIndex(FilNam) = -1 Then
                    '473 - Check if the file is locked before opening the file 
                    If FileExists(FilNam) Then
                        ' Standard mode: Open in read/write mode 
                        If Not FileInUse(FilNam) Then
                            _AppObj.Workbooks.Open(FilNam)
                        Else
                            ' Open the file in modes: ReadOnly with forcing 
                            _AppObj.Workbooks.Open(FilNam, Missing.Value, True)
                        End If
                        _XlsOpn = True
                    End If
                End If
            End If
            FileOpen = True
        Catch ex As Exception
            FileOpen = False
        End Try
    End Function

    Public Function DocSaved() As Boolean
        ' A new workbook that was never saved has an empty Path, so this is False until the first
        ' save.
        Return Not _AppObj.ActiveWorkbook.Path = ""
    End Function

    Public ReadOnly Property LastError As String
        Get
            Return _LstErr
        End Get
    End Property

    ''' <summary>
    ''' Attaching to a running Excel is tried first; AllNew matters only when that fails, and then a
    ''' hidden instance with one blank workbook is created and owned. With AllNew False and no
    ''' running Excel, _AppObj stays Nothing.
    ''' </summary>
    Public Sub New(Optional ByVal AllNew As Boolean = False)
        Try
            _AppObj = GetActiveObject("Excel.Application")
            _AppOpn = False
            _LstErr = ""
        Catch ex As Exception
            If AllNew Then
                Try
                    _AppObj = CreateNewObject("Excel.Application")
                    _AppObj.Workbooks.Add()
                    _AppObj.Visible = False
                    _AppOpn = True
                    _LstErr = ""
                Catch ex2 As Exception
                    _LstErr = ex2.ToString
                End Try
            End If
            ' When creation also failed, the attach exception replaces the creation error in
            ' _LstErr.
            If _AppObj Is Nothing Then _LstErr = ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Returns the temp file path only when the add-in macro actually wrote that file; otherwise
    ''' "". The add-in is opened into this Excel instance only if a workbook whose name ends in
    ''' BELSARO.XLA (any case) is not already loaded, and a missing add-in file shows a message box
    ''' and returns "".
    ''' </summary>
    Public Function RangeToFile(ByVal UseScl As Single) As String
        RangeToFile = ""
        Dim TmpFil As String = Path.GetTempFileName
        Dim TmpPrf As String = Prefix(ActEdt)
        Dim XLAflg As Boolean = False
        ' GetTempFileName creates an empty file; deleting it lets File.Exists below show whether
        ' the macro produced output.
        File.Delete(TmpFil)
        Dim XlsAdd As String = Path.Combine(My.Application.Info.DirectoryPath, "belsaro.xla")
        If IO.File.Exists(XlsAdd) Then
            Try
                Dim Wbooks As Object = _AppObj.Workbooks
                ' Look for an already open belsaro.xla in this Excel instance
                For X As Integer = 1 To Wbooks.Count
                    If CStr(Wbooks(X).FullName).ToUpper.EndsWith("BELSARO.XLA") Then
                        XLAflg = True
                        Exit For
                    End If
                Next
                If Not XLAflg Then
                    _AppObj.Workbooks.Open(XlsAdd)
                End If

                If StySet IsNot Nothing Then DefaultsPut(StySet)
                _AppObj.Run("belsaro.xla!Process", TmpFil, TmpPrf, UseScl, False)
            Catch ex As Exception
                _LstErr = ex.ToString
                EchoString(ActEdt, "Exception: " & ex.ToString, True)
            End Try
            If File.Exists(TmpFil) Then RangeToFile = TmpFil
        Else
            MsgBox("Incomplete Install: BELSARO.XLA File Missing", MsgBoxStyle.Critical, "BELSARO")
        End If
    End Function

    Public ReadOnly Property Rows As Integer
        Get
            Try
                Return _AppObj.Selection.Rows.Count
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    Public Property RangeName As String
        Get
            Dim RV As String = ""
            Try
                ' Throws, and so returns "", unless the selection exactly matches a defined name.
                RV = _AppObj.Selection.Name.Name
            Catch ex As Exception

            End Try
            Return RV
        End Get

        Set(value As String)
            Try
                Dim Addr = _AppObj.Selection
                ' Adds a workbook-level name for the current selection; a duplicate or invalid
                ' name is ignored silently.
                _AppObj.ActiveWorkbook.Names.Add(Name:=value, RefersToR1C1:=Addr)
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Sub SaveFile()
        ' Alerts are off so Excel does not prompt during the save; Finally restores them even when
        ' saving throws, and the exception still reaches the caller.
        _AppObj.DisplayAlerts = False
        Try
            _AppObj.ActiveWorkbook.Save()
        Finally
            _AppObj.DisplayAlerts = True
        End Try
    End Sub

    Public Sub SaveFileAs(ByVal FilNam As String)
        _AppObj.DisplayAlerts = False
        Try
            _AppObj.ActiveWorkbook.SaveAs(FilNam)
        Finally
            _AppObj.DisplayAlerts = True
        End Try
    End Sub

    Public Sub SetParameters()
        If _AppObj IsNot Nothing Then
            ' Stops Excel's background error flags, such as the numbers-stored-as-text marker that
            ' text-formatted cells from CellSetString and ExportTable would trigger.
            _AppObj.ErrorCheckingOptions.BackgroundChecking = False
        End If
    End Sub

    Public Sub SheetAdd(ByVal ShtNam As String)
        ' The new sheet becomes active and is renamed at once; a duplicate name throws.
        _AppObj.ActiveWorkbook.Sheets.Add.Name = ShtNam
    End Sub

    Public Function ShowRange(ByVal RngNam As String) As Boolean
        ShowRange = False
        Try
            ' A RefersTo such as "='Q1 Data'!$A$1:$C$9" yields sheet Q1 Data: the text before the
            ' first "!" loses its outer quotes, and doubled quotes become single ones. Names
            ' without "!" return False, and an undefined name is reported via EchoString.
            Dim N As String = _AppObj.Names(RngNam).RefersTo
            If N.StartsWith("=") AndAlso N.Contains("!") Then
                Dim L As New List(Of String)(N.Substring(1).Split("!"c))
                Dim S As String = L.Item(0)
                If S.StartsWith("'") And S.EndsWith("'") Then
                    S = S.Replace("''", "'")
                    S = S.Substring(1, S.Length - 2)
                End If
                ' The sheet is activated first because selecting a range on an inactive sheet
                ' fails.
                _AppObj.Sheets(S).Activate
                _AppObj.Names(RngNam).RefersToRange.Select()
                ShowRange = True
            End If
        Catch ex As Exception
            EchoString(ActEdt(), vbCrLf & "DS> Range Name (" & RngNam & ") Not Found !!!", True)
        End Try
    End Function

    Public Property Visible() As Boolean
        Get
            Return _AppObj.Visible
        End Get

        Set(value As Boolean)
            _AppObj.Visible = value
        End Set
    End Property

    Public Function XlsOpened() As Boolean
        ' Reports only whether FileOpen opened a local file; nothing here sets it back to False.
        Return _XlsOpn
    End Function

#Region " IDisposable Support "
    Protected Overridable Sub Dispose(ByVal Disposing As Boolean)
        ' Shuts Excel down only when this driver created it. Closes the active workbook unsaved if
        ' it is the only one, quits without prompts, and releases the COM reference. It then waits
        ' up to 2 seconds for the process whose Id equals _AppPid and kills it if still running,
        ' echoing the elapsed seconds.
        If Not _Disposed Then
            If Disposing Then
                If _AppOpn Then
                    If _AppObj.Workbooks.Count = 1 Then
                        _AppObj.ActiveWorkbook.Close(False)
                    End If
                    _AppObj.DisplayAlerts = False
                    _AppObj.Quit
                    ReleaseObject(_AppObj)
                    DoEvents()
                    Dim Prcs As Process() = Process.GetProcessesByName("EXCEL")
                    For Each P As Process In Prcs
                        If P.Id.Equals(_AppPid) Then
                            If P.WaitForExit(2000) Then
                                Exit For
                            Else
                                Dim SD As Date = Now()
                                EchoString(ActEdt, "DS> Closing Temporary Excel Session {" & _AppPid & "} ...", False)
                                DoEvents()
                                P.CloseMainWindow()
                                P.Kill()
                                EchoString(ActEdt, "DS> Closing Temporary Excel Session {" & _AppPid & "} ... " & Now.Subtract(SD).TotalSeconds.ToString("0.0000 Seconds"), True)
                                DoEvents()

                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        End If
        _Disposed = True
    End Sub

    ' Dispose of this object's resources.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing as Boolean)
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
