' Audits named ranges in the active Excel workbook against block references in drawings, both
' identified by the BELSARO_ prefix, and deletes the ranges the user leaves checked. XlsRef fills
' the spreadsheet grid (checkbox in column 0, range name in column 1), and XlsAll and XlsNon set
' every checkbox. DwgCur scans the current drawing and DwgSel scans drawing files on disk. Each
' scan refreshes the spreadsheet grid, checks every row, then unchecks each range a drawing still
' uses, so only unreferenced ranges stay checked. Accept then deletes the checked names from the
' workbook, which the user must save.
Imports System.ComponentModel
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Public Class PriAuditLinks
    ''' <summary>
    ''' Any failure reaching Excel or its active workbook lands in the catch, which shows a warning
    ''' and leaves the form open instead of closing it.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Try
            'DELETE SELECTED SPREADSHEET LINKS
            Dim LnkCnt As Integer = 0
            ' Excel is reached late-bound, so the member calls below are resolved only at run
            ' time.
            Dim XlsApp As Object = GenMarshal.GetActiveObject("Excel.Application")
            Dim XlsLst As New List(Of String)
            ' The workbook's Names collection is indexed from 1, so the loop below runs from 1 to
            ' NamCnt; with no names, nothing is deleted and the form just closes.
            Dim NamCnt As Integer = XlsApp.ActiveWorkbook.Names.Count
            If NamCnt > 0 Then
                For ptr As Integer = 1 To NamCnt
                    Dim NamNam As String = XlsApp.ActiveWorkbook.Names(ptr).Name
                    ' The prefix test is case-sensitive, so XlsLst holds only names that still
                    ' exist and carry the exact prefix.
                    If NamNam.StartsWith("BELSARO_") Then XlsLst.Add(NamNam)
                Next
                ' A row is deleted only if it is checked and its name is still in the workbook, so
                ' a range already removed since the grid was filled is skipped instead of failing.
                For row As Integer = 0 To XlsGrd.RowCount - 1
                    If XlsGrd(0, row).Value = True Then
                        Dim RngNam As String = XlsGrd(1, row).Value
                        If XlsLst.Contains(RngNam) Then
                            XlsApp.ActiveWorkbook.Names(RngNam).Delete
                            LnkCnt += 1
                        End If
                    End If
                Next
            End If
            'RELEASE EXCEL OBJECT
            GenMarshal.ReleaseObject(XlsApp)
            'INFORM USER IF LINKS WERE DELETED
            If LnkCnt > 0 Then
                ' The names are removed only from the open workbook here; nothing is saved, hence
                ' the prompt to save.
                EchoString(ActEdt, "DS> Save Excel Spreadsheet to Commit (" & LnkCnt.ToString & ") Deleted Ranges !!!", True)
            End If
            'EXIT PROCEDURE WHEN SUCCESSFUL
            Me.Close()
        Catch ex As Exception
            ' MsgBox style 48 shows the exclamation icon.
            MsgBox("Excel Does Not Appear Ready", 48, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Resetting and then checking all spreadsheet rows first means any row left checked after the
    ''' scan has no matching block in the selection.
    ''' </summary>
    Private Sub DwgCur_Click(sender As Object, e As EventArgs) Handles DwgCur.Click
        'PURGE DRAWING LIST
        DwgGrd.Rows.Clear()
        'RESET & CHECK ALL SPREADSHEET LINKS
        XlsRef_Click(Nothing, Nothing) : XlsAll_Click(Nothing, Nothing)
        Dim FltLst As New List(Of TypedValue)
        ' Group code 0 limits the selection to block references (INSERT), and group code 1001
        ' limits it to those carrying xdata registered under AppNam.
        FltLst.Add(New TypedValue(0, "INSERT")) : FltLst.Add(New TypedValue(1001, AppSupport.AppNam))
        Dim SelFlt As New SelectionFilter(FltLst.ToArray)
        Dim SelSet As PromptSelectionResult = ActEdt.GetSelection(SelFlt)
        ' Value is Nothing when the user cancels or selects nothing, leaving DwgGrd empty and
        ' every spreadsheet row checked.
        If SelSet.Value IsNot Nothing Then
            ProgressInit(ActEdt, "Evaluating:", SelSet.Value.Count)
            Using ActTrx As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each SelTsr As ObjectId In SelSet.Value.GetObjectIds
                    'READ XDATA TO CONFIRM SPREADSHEET LINKS
                    Dim LnkNam As String = CStr(CType(CType(SelTsr.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(AppSupport.AppNam).AsArray()(4), TypedValue).Value)
                    'CHECK SPREADSHEET SECTION
                    For row As Integer = 0 To XlsGrd.RowCount - 1
                        ' Only the first row with that name is unchecked; the drawing grid below
                        ' is not de-duplicated, so a link used by several blocks is listed once
                        ' per block.
                        If XlsGrd(1, row).Value = LnkNam Then XlsGrd(0, row).Value = False : Exit For
                    Next
                    'ADD LINK NAME TO GRID
                    DwgGrd.Rows.Add({LnkNam})
                    ProgressBump(ActEdt)
                Next
                'END TRANSACTION
                ActTrx.Commit()
            End Using
            'STOP PROGRESS
            ProgressStop(ActEdt)
            DwgGrd.Sort(DwgGrd.Columns(0), ListSortDirection.Ascending)
        End If
    End Sub

    Private Sub DwgSel_Click(sender As Object, e As EventArgs) Handles DwgSel.Click
        'ESTABLISH DRAWING FILE PARAMETERS
        Dim dlgOpen As New OpenFileDialog With {.Filter = "AutoCAD Drawing Files (*.dwg)|*.dwg", .Title = "Select Drawing Files", .Multiselect = True}
        If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            DwgGrd.Rows.Clear()
            Dim LnkLst As New List(Of String)
            'INITIALIZE EDITOR PROGRESS
            ProgressInit(ActEdt, "Evaluating: ", dlgOpen.FileNames.Length)
            'EVALUATE EACH SELECTED FILE
            For Each curDwg As String In dlgOpen.FileNames
                'CHECK VERSION OF CURRENT DRAWING
                If DwgVersInt(curDwg) <= DwgVersMax() Then
                    ' The database is created empty and without a document, so the file is read in
                    ' the background without being opened in the editor.
                    Using DwgDbs As New Database(False, True)
                        Using DwgTrx As Transaction = DwgDbs.TransactionManager.StartTransaction()
                            ' FileShare.ReadWrite lets the file be read while another process has
                            ' it open.
                            DwgDbs.ReadDwgFile(curDwg, IO.FileShare.ReadWrite, False, vbNullString)
                            Using BlkLst As BlockTable = CType(DwgDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                                For Each BlkTsr As ObjectId In BlkLst
                                    Dim BlkRcd As BlockTableRecord = CType(DwgTrx.GetObject(BlkTsr, OpenMode.ForRead), BlockTableRecord)
                                    ' Only layout records (model space and paper space) are
                                    ' walked, so references nested inside other block definitions
                                    ' are not examined.
                                    If BlkRcd.IsLayout Then
                                        For Each ObjTsr As ObjectId In BlkRcd
                                            Dim ObjEnt As Entity = CType(DwgTrx.GetObject(ObjTsr, OpenMode.ForRead), Entity)
                                            If TypeOf (ObjEnt) Is BlockReference Then
                                                Dim BlkRef As BlockReference = TryCast(ObjEnt, BlockReference)
                                                ' The block's definition name must carry the prefix,
                                                ' case-sensitively, before its xdata is read.
                                                If CType(DwgTrx.GetObject(BlkRef.BlockTableRecord, OpenMode.ForRead), BlockTableRecord).Name.StartsWith("BELSARO_") Then
                                                    Using objDat As ResultBuffer = ObjEnt.XData
                                                        If objDat IsNot Nothing Then
                                                            For Each objVal As TypedValue In objDat
                                                                Select Case objVal.TypeCode
                                                                    Case DxfCode.ExtendedDataAsciiString
                                                                        Dim LnkNam As Object = objVal.Value
                                                                        ' Here any xdata string starting with BELSARO_
                                                                        ' counts, in any letter case. This differs from the
                                                                        ' fixed index used for the current drawing.
                                                                        If LnkNam.ToUpper.StartsWith("BELSARO_") Then
                                                                            ' The duplicate test is case-sensitive, so BELSARO_A
                                                                            ' and belsaro_A are kept as two entries, and only an
                                                                            ' exact match unchecks a spreadsheet row.
                                                                            If Not LnkLst.Contains(LnkNam) Then
                                                                                LnkLst.Add(LnkNam.ToString)
                                                                            End If
                                                                        End If
                                                                End Select
                                                            Next
                                                        End If
                                                    End Using
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            End Using
                        End Using
                    End Using
                Else
                    'INFORM USER OF INCOMPATIBLE DRAWING VERSIONS
                    EchoString(ActEdt, "[" & Path.GetFileName(curDwg) & "] Incompatible Drawing!", True)
                End If
                'BUMP SELECTED FILE PROGRESSBAR
                ProgressBump(ActEdt)
            Next
            'STOP PROGRESS BAR
            ProgressStop(ActEdt)
            ' When nothing is found, the drawing grid stays cleared and the spreadsheet grid keeps
            ' its previous state.
            If LnkLst.Count > 0 Then
                'RESET & CHECK ALL SPREADSHEET LINKS
                XlsRef_Click(Nothing, Nothing) : XlsAll_Click(Nothing, Nothing)
                'ADD LINK TO GRID
                For Each RngNam As String In LnkLst
                    'CHECK SPREADSHEET SECTION
                    For row As Integer = 0 To XlsGrd.RowCount - 1
                        If XlsGrd(1, row).Value = RngNam Then XlsGrd(0, row).Value = False : Exit For
                    Next
                    'ADD TO DRAWING SECTION
                    DwgGrd.Rows.Add({RngNam})
                Next
            Else
                MsgBox("No BELSARO Links Found!", 48, Me.Text)
            End If
        End If
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Key code 27 is Escape; KeyPreview, set on load, lets the form see it before the focused
        ' control does.
        If e.KeyCode = 27 Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'SET DARK/LIGHT THEME FOR FORM ELEMENTS
        If DarkTheme(ActEdt) Then
            ' The dark styling is applied only when DarkTheme reports a dark editor; otherwise the
            ' designer colours stay.
            SetDark(Me, AppSupport.AppUseBlu)
        End If
        'SET KEY PREVIEW PROPERTY TO TRUE
        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Dim inScreen As Boolean = False
            'ENSURE THAT THE DIALOGBOX RESIDES INSIDE THE CURRENT SCREEN
            For Each scnChk As Screen In Screen.AllScreens
                ' The whole form rectangle must fit inside one screen's working area; a form
                ' straddling two monitors also counts as outside and is re-centred.
                If scnChk.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then inScreen = True : Exit For
            Next
            'IF FORM OUTSIDE OF WORKING SPACE, SNAP TO PARENT
            If Not inScreen Then Me.CenterToParent()
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Key passed to ShowHelp to select this dialog's help topic.
    ''' </summary>
    Private ObjKey As String = "AuditLinks"

    Private Sub XlsAll_Click(sender As Object, e As EventArgs) Handles XlsAll.Click
        For row As Integer = 0 To XlsGrd.RowCount - 1
            XlsGrd(0, row).Value = True
        Next
    End Sub

    Private Sub XlsNon_Click(sender As Object, e As EventArgs) Handles XlsNon.Click
        For row As Integer = 0 To XlsGrd.RowCount - 1
            XlsGrd(0, row).Value = False
        Next
    End Sub

    Private Sub XlsRef_Click(sender As Object, e As EventArgs) Handles XlsRef.Click
        ' The grid is cleared before Excel is contacted, so a failure leaves it empty rather than
        ' stale.
        XlsGrd.Rows.Clear()
        Try
            'POPULATE SPREADSHEET NAMES
            Dim XlsApp As Object = GenMarshal.GetActiveObject("Excel.Application")
            Dim RngCnt As Integer = XlsApp.ActiveWorkbook.Names.Count
            If RngCnt > 0 Then
                For ptr As Integer = 1 To RngCnt
                    Dim RngNam As String = XlsApp.ActiveWorkbook.Names(ptr).Name
                    ' New rows start unchecked, and the prefix test here is case-sensitive, unlike
                    ' the xdata scan in DwgSel.
                    If RngNam.StartsWith("BELSARO_") Then XlsGrd.Rows.Add({False, RngNam})
                Next
            End If
            'RELEASE EXCEL OBJECT
            GenMarshal.ReleaseObject(XlsApp)
        Catch ex As Exception
            MsgBox("Excel Does Not Appear Ready", 48, Me.Text)
        End Try
        ' Sorting by name runs even after a failure, since it sits outside the Try block.
        XlsGrd.Sort(XlsGrd.Columns(1), ListSortDirection.Ascending)
    End Sub

End Class
