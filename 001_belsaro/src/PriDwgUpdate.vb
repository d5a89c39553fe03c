' Collects drawing paths from a file dialog, a folder scan or a text list. It then checks each
' drawing for block references carrying DSTP_BELSARO xdata whose stored file path points to a file
' modified after the stored time. StartStop_Click sets the PrcAct flag and runs DoProcess, which
' reads each drawing into a side database, adds a result row and updates progress. DoProcess pumps
' events between files, so a second click on the same button can clear the flag and stop the loop.
' UpdRes_Click then passes the ticked rows to AppSupport.UpdateNewSession and writes the returned
' text for each path into the grid's third column.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices

Imports System.IO
Imports System.IO.File
Imports System.Windows.Forms
Imports System.Drawing

Public Class PriDwgUpdate

    ''' <summary>
    ''' DoProcess reads this flag before each file; clearing it during event pumping makes the loop
    ''' exit before the next drawing is opened.
    ''' </summary>
    Private PrcAct As Boolean 'true if actively searching

    '========================================================================================== BUTTON CONTROLS
    Private Sub AddClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddClr.Click                       'clear
        ' Only the source list is cleared; rows already in the result grid stay until the next
        ' search starts.
        SrcLst.Items.Clear()

    End Sub
    Private Sub AddFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddFil.Click                      'add files
        Using addFil As New OpenFileDialog
            addFil.Filter = "CAD Drawing Files (*.dwg)|*.dwg"
            addFil.Title = "Select Drawing Files"
            addFil.Multiselect = True

            If addFil.ShowDialog = Windows.Forms.DialogResult.OK Then                           'if file selected, add to list box
                For Each strName As String In addFil.FileNames
                    ' Contains uses string equality, so a path is skipped only when its text
                    ' matches an existing entry exactly, including case.
                    If Not SrcLst.Items.Contains(strName) Then SrcLst.Items.Add(strName)
                Next
            End If
        End Using
    End Sub
    Private Sub AddFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddFol.Click                    'add files
        Dim strFolder As String
        Dim strFiles() As String

        Dim FolBrw As New FolderBrowserDialog
        FolBrw.Description = "Select Folder to Scan"
        FolBrw.ShowNewFolderButton = False
        If FolBrw.ShowDialog = Windows.Forms.DialogResult.OK Then                               'if folder selected, add files
            strFolder = FolBrw.SelectedPath                                                     'get folder selected

            ' Unchecked scans only the chosen folder; checked searches every nested folder, which
            ' can return many files for a deep tree.
            If IncSub.Checked = False Then
                strFiles = Directory.GetFiles(strFolder, "*.dwg", SearchOption.TopDirectoryOnly)
            Else
                strFiles = Directory.GetFiles(strFolder, "*.dwg", SearchOption.AllDirectories)
            End If

            For Each strName As String In strFiles                                              'now add files
                If Not SrcLst.Items.Contains(strName) Then SrcLst.Items.Add(strName)
            Next
        End If
    End Sub
    Private Sub AddSavList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SavLst.Click                   'create data file
        Dim dlgSav As New SaveFileDialog

        dlgSav.Title = "Create Data File"
        dlgSav.Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*"
        dlgSav.RestoreDirectory = True

        If dlgSav.ShowDialog = Windows.Forms.DialogResult.OK Then

            Try
                Using sw As New StreamWriter(dlgSav.FileName)
                    ' Writes one path per line in list order, the layout AddTxtList_Click reads
                    ' back.
                    For i As Integer = 0 To SrcLst.Items.Count - 1
                        sw.WriteLine(SrcLst.Items.Item(i))
                    Next
                    sw.Close()
                End Using
            Catch
                ' Any failure to create or write the file gets the same generic message; the
                ' exception detail is discarded.
                MsgBox("Error Creating File!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End Try
        End If
    End Sub
    Private Sub AddTxtList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddLst.Click                   'add files
        Dim dlgLst As New OpenFileDialog
        Dim strFile As String

        dlgLst.Title = "Select Data Source"
        dlgLst.Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*"
        dlgLst.RestoreDirectory = True

        If dlgLst.ShowDialog = Windows.Forms.DialogResult.OK Then

            Try
                Using sr As New StreamReader(dlgLst.FileName)
                    Do
                        strFile = sr.ReadLine()
                        ' ReadLine returns Nothing at end of file, which VB compares equal to "",
                        ' so the final pass adds nothing and the loop test then ends it; blank
                        ' lines are skipped the same way.
                        If strFile <> "" Then
                            ' A line without a path separator is taken as relative to the list file's
                            ' folder. For example, "a.dwg" read from Jobs\list.txt becomes
                            ' Jobs\a.dwg.
                            If InStr(strFile, "\") = 0 AndAlso InStr(strFile, "/") = 0 Then strFile = Path.Combine(Path.GetDirectoryName(dlgLst.FileName), strFile)
                            If Not SrcLst.Items.Contains(strFile) Then SrcLst.Items.Add(strFile)
                        End If
                    Loop While Not strFile Is Nothing
                    sr.Close()
                End Using
            Catch
                MsgBox("Error Reading File!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End Try
        End If
    End Sub

    Private Sub CopyClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CpyClp.Click               'copy to clipboard
        ' Nothing is copied when the grid has no rows.
        If ResGrd.RowCount > 0 Then
            GenDataGrid.SendToClipboard(ResGrd)
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click                       'help system
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, "PriDwgUpdate")
    End Sub

    Private Sub UpdRes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdRes.Click                    'process selected

        If ResGrd.RowCount > 0 Then
            Dim slFiles As New List(Of String)

            For i As Integer = 0 To ResGrd.RowCount - 1
                ' Only rows whose column 0 value is True are sent; DoProcess fills that column
                ' with its test result and column 1 with the path.
                If ResGrd.Item(0, i).Value = True Then slFiles.Add(ResGrd.Item(1, i).Value)
            Next
            Me.Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            ' The wait cursor is set and events pumped first so it shows before this blocking
            ' call, which returns results keyed by file path.
            Dim diResults As Dictionary(Of String, String) = AppSupport.UpdateNewSession(slFiles)
            Me.Cursor = Cursors.Default
            GenSystem.DoEvents()

            If diResults.Count > 0 Then
                For i As Integer = 0 To ResGrd.RowCount - 1
                    Dim strFile As String = ResGrd.Item(1, i).Value
                    ' Rows are matched by exact path string; a row with no entry keeps its current
                    ' status text.
                    If diResults.ContainsKey(strFile) Then
                        ResGrd.Item(2, i).Value = diResults(strFile)
                    End If
                Next
            End If
            GenSystem.DoEvents()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load                                 'form instantiation
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)       'if dark, set dark color scheme
        ' Lets the form see key presses before the focused control, so Escape closes it wherever
        ' focus is.
        Me.KeyPreview = True                                                                                        'for intercepts
    End Sub
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown                       'close form
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub MainForm_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Me.VisibleChanged            'center on parent if off screen
        If Me.Visible Then

            Dim blnOnScreen As Boolean = False
            For Each s As Screen In Screen.AllScreens
                ' The whole form rectangle must fit inside a single screen's working area; a form
                ' straddling two monitors counts as off screen and is recentred.
                If s.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then blnOnScreen = True : Exit For
            Next

            If blnOnScreen = False Then Me.CenterToParent()

        End If
    End Sub

    Private Sub StartStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StaStp.Click                    'search
        ' The same button starts and stops. Starting runs DoProcess synchronously; the Else branch
        ' runs when the button is clicked again during DoProcess's event pumping, clearing PrcAct
        ' so its loop exits, after which this outer call resets the captions too.
        If PrcAct = False Then
            ResGrd.Rows.Clear()

            StaStp.Text = "Stop Search"

            PrcAct = True
            DoProcess()

            StaStp.Text = "Start Search"
            PrcFrm.Text = "Processing"

            PrcAct = False
        Else
            StaStp.Text = "Start Search"
            PrcFrm.Text = "Processing"

            PrcAct = False
        End If

    End Sub

    '========================================================================================== ROUTINES
    Private Sub DoProcess()
        ' With an empty list nothing happens and the grid simply stays cleared.
        If SrcLst.Items.Count > 0 Then

            Me.Cursor = Cursors.WaitCursor
            ProBar.Value = 0
            ProLbl.Text = "0%"
            GenSystem.DoEvents()

            Dim iCount As Integer = 0
            ' Copying the items into an array gives the loop a snapshot, so changes to the list
            ' box during event pumping do not disturb the iteration.
            Dim oFiles(SrcLst.Items.Count - 1) As Object
            SrcLst.Items.CopyTo(oFiles, 0)
            For Each strFile As String In oFiles

                Dim blnTest As Boolean = False

                ' Once stopped, the loop exits before adding a row, so the grid holds only files
                ' already checked.
                If PrcAct = True Then
                    PrcFrm.Text = "Processing [" & IO.Path.GetFileName(strFile) & "]"

                    ' Drawings with a version above DwgVersMax are not opened and are reported on
                    ' the command line, but still get a grid row with the test False.
                    If SupExtDrawing.DwgVersInt(strFile) <= SupExtDrawing.DwgVersMax Then

                        Try
                        ' Creates an empty database not attached to any open document, so each
                        ' drawing is read without opening it in the editor.
                        Using oDB As New Database(False, True)
                            Using oDBT As Transaction = oDB.TransactionManager.StartTransaction
                                oDB.ReadDwgFile(strFile, IO.FileShare.ReadWrite, False, vbNullString)

                                Dim oBTbl As BlockTable = oDB.BlockTableId.GetObject(OpenMode.ForRead)

                                For Each bObjID As ObjectId In oBTbl
                                    ' Once one qualifying reference is found, the remaining block
                                    ' records are skipped.
                                    If blnTest = True Then Exit For

                                    Dim oBTR As BlockTableRecord = oDBT.GetObject(bObjID, OpenMode.ForRead)

                                    ' Only layout records are scanned, so references nested inside
                                    ' other block definitions are not checked.
                                    If oBTR.IsLayout = True Then
                                        For Each oId As ObjectId In oBTR
                                            Dim oEnt As Entity = oDBT.GetObject(oId, OpenMode.ForRead)

                                            If TypeOf oEnt Is BlockReference Then
                                                Dim oEntChk As Entity = CType(oEnt, Entity)
                                                Dim shKey As Short() = Nothing
                                                Dim obVal As Object() = Nothing

                                                SupExtEntity.XdataGet(oEntChk, "DSTP_BELSARO", shKey, obVal)
                                                ' Only references for which XdataGet returns a
                                                ' non-empty value array go any further.
                                                If Not obVal Is Nothing Then
                                                    If obVal.Length > 0 Then
                                                        Dim strFl As String = "", datDat As DateTime

                                                        ' The first value selects the layout. For
                                                        ' "DSTP_BELSARO" the path is at index 2 and the time
                                                        ' at 5; for "DSTP_BELSARO20" both sit one index
                                                        ' earlier. Any other first value leaves both unset
                                                        ' from the xdata.
                                                        Select Case obVal(0)
                                                            Case "DSTP_BELSARO"
                                                                strFl = obVal(2)
                                                                datDat = obVal(5)
                                                            Case "DSTP_BELSARO20"
                                                                strFl = obVal(1)
                                                                datDat = obVal(4)
                                                        End Select

                                                        If GenSystem.FileExists(strFl) = True Then
                                                            Dim datChk As DateTime = GenSystem.FileTime(strFl)
                                                            ' Counts only when the file's time is later than the
                                                            ' stored time by a positive number of minutes.
                                                            If DateDiff("n", datDat, datChk) > 0 Then
                                                                ' Index 3 is read for both layouts. A value with bit
                                                                ' 1 clear marks the drawing, e.g. 2 And 1 = 0 sets
                                                                ' blnTest, while 3 does not. Exit For leaves only
                                                                ' the entity loop; the check at the top of the block
                                                                ' loop then stops that loop too.
                                                                If IsNumeric(obVal(3)) Then
                                                                    Dim intXDB As Integer = CInt(obVal(3))
                                                                    If CBool(intXDB And 1) = False Then blnTest = True : Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                Next

                            End Using
                        End Using
                        Catch ex As Exception
                            ' A read or xdata failure is echoed with the file name; the file still
                            ' gets a row with blnTest as it stood, normally False.
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "[" & Path.GetFileName(strFile) & "] " & ex.Message, True)
                        End Try

                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "[" & Path.GetFileName(strFile) & "] Incompatible Drawing!", True)
                    End If
                Else
                    Exit For
                End If

                ' Each checked file adds a row holding the test result in the tick column, the
                ' path, and an empty status that UpdRes_Click fills later.
                ResGrd.Rows.Add(New Object() {blnTest, strFile, ""})

                iCount += 1
                ' Progress is files done out of the snapshot size; e.g. 3 of 8 gives 37.5, which
                ' CInt rounds to 38.
                Dim iPct As Integer = CInt((iCount / oFiles.Length) * 100)
                ProBar.Value = iPct
                ProLbl.Text = iPct.ToString & "%"
                GenSystem.DoEvents()

            Next

            ' The bar is set to 100 even when the search was stopped early.
            ProBar.Value = 100
            ProLbl.Text = "100%"
            Me.Cursor = Cursors.Default
            GenSystem.DoEvents()

        End If
    End Sub

End Class
