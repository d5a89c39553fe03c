' Builds a list of drawing files and, on request, scans each one to flag drawings whose block
' references carry extended data pointing at a source file that is newer than the time stored with
' the reference. The list can be filled from file and folder pickers or from a text file, and
' saved back in the same one-path-per-line format. StartStop_Click toggles the shared PrcAct flag
' around DoProcess, which writes one result row per scanned file. UpdRes_Click then passes the
' flagged paths to AppSupport.UpdateNewSession and writes the returned text back into the grid's
' third column.
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Partial Public Class PriDwgUpdate
    ''' <summary>
    ''' Run flag shared by StartStop_Click and DoProcess; clearing it during a run stops the scan
    ''' before the next file.
    ''' </summary>
    Dim PrcAct As Boolean

    Private Sub AddClear_Click(sender As Object, e As EventArgs) Handles AddClr.Click
        SrcLst.Items.Clear()
    End Sub

    Private Sub AddFiles_Click(sender As Object, e As EventArgs) Handles AddFil.Click
        Using OpnDlg = New OpenFileDialog()
            OpnDlg.Filter = "CAD Drawing Files (*.dwg)|*.dwg"
            OpnDlg.Title = "Select Drawing Files"
            OpnDlg.Multiselect = True

            If OpnDlg.ShowDialog() = DialogResult.OK Then
                For Each Item In OpnDlg.FileNames
                    ' Contains uses exact string equality, so the same path typed with different
                    ' letter case is added twice.
                    If Not SrcLst.Items.Contains(Item) Then SrcLst.Items.Add(Item)
                Next
            End If
        End Using
    End Sub

    Private Sub AddFolder_Click(sender As Object, e As EventArgs) Handles AddFol.Click
        Dim SelPth As String
        ' Create a new instance of the FolderBrowserDialog class
        Dim Fdr As New FolderBrowserDialog

        ' Set the dialog's properties
        Fdr.Description = "Select Folder to Scan"
        Fdr.ShowNewFolderButton = False

        ' Show the dialog and check if the user clicked the "OK" button
        If Fdr.ShowDialog() = DialogResult.OK Then
            ' Get the selected folder path
            SelPth = Fdr.SelectedPath

            Dim Files As String()
            ' The "include subfolders" checkbox picks between the top folder only and the whole
            ' folder tree.
            If Not IncSub.Checked Then
                Files = Directory.GetFiles(SelPth, "*.dwg", SearchOption.TopDirectoryOnly)
            Else
                Files = Directory.GetFiles(SelPth, "*.dwg", SearchOption.AllDirectories)
            End If

            For Each File In Files
                If Not SrcLst.Items.Contains(File) Then SrcLst.Items.Add(File)
            Next
        End If
    End Sub

    Private Sub AddSavList_Click(sender As Object, e As EventArgs) Handles SavLst.Click
        Dim SavDlg = New SaveFileDialog()
        SavDlg.Title = "Create Data File"
        SavDlg.Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*"
        SavDlg.RestoreDirectory = True

        If SavDlg.ShowDialog() = DialogResult.OK Then
            Try
                ' try creating a new file to write to.
                Using Sw As StreamWriter = New StreamWriter(SavDlg.FileName)
                    ' Write a list of items to the file
                    For Itm As Integer = 0 To SrcLst.Items.Count - 1
                        ' One path per line, the same format AddTxtList_Click reads back.
                        Sw.WriteLine(SrcLst.Items(Itm))
                    Next
                    ' Close the file handle
                    Sw.Close()
                End Using

            Catch
                MsgBox("Error Creating File!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub AddTxtList_Click(sender As Object, e As EventArgs) Handles AddLst.Click
        Dim OpnDlg = New OpenFileDialog()
        OpnDlg.Title = "Select Data Source"
        OpnDlg.Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*"
        OpnDlg.RestoreDirectory = True

        If OpnDlg.ShowDialog() = DialogResult.OK Then
            Try
                ' try opening existing file to read from.
                Using Sr As StreamReader = New StreamReader(OpnDlg.FileName)
                    Dim Line As String
                    ' Read until the end of the file is reached.
                    Do
                        Line = Sr.ReadLine()

                        ' At end of file ReadLine returns Nothing, which compares equal to ""
                        ' here, so the last pass adds nothing and the loop condition then ends it.
                        If Line <> "" Then
                            ' A line with no backslash is taken as a name relative to the list
                            ' file's own folder, e.g. "A.dwg" in a list stored in folder D becomes
                            ' D\A.dwg.
                            If InStr(Line, "\") = 0 Then Line = Path.GetDirectoryName(OpnDlg.FileName) & "\" & Line

                            If Not SrcLst.Items.Contains(Line) Then SrcLst.Items.Add(Line)
                        End If
                    Loop While Not Line Is Nothing

                    ' Close the file handle
                    Sr.Close()
                End Using

            Catch
                MsgBox("Error Reading File!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub DoProcess()
        If SrcLst.Items.Count > 0 Then
            Cursor = Cursors.WaitCursor

            Dim FilCnt As Integer = 0
            Dim ProVal As Integer
            Dim Verbose As Boolean

            ProBar.Value = 0
            ProLbl.Text = "0%"
            GenSystem.DoEvents()

            ' Copies the list so the loop works from a fixed snapshot of the paths.
            Dim Itms As String() = SrcLst.Items.Cast(Of String)().ToArray()

            For Each Itm As String In Itms
                Verbose = False

                ' Checked before every file, so a stop leaves the remaining files without result
                ' rows.
                If PrcAct Then
                    PrcFrm.Text = "Processing [" & Path.GetFileName(Itm) & "]"

                    Try
                    ' Files whose version number is above the supported maximum are not opened;
                    ' they are echoed as incompatible and recorded with a False flag.
                    If SupExtDrawing.DwgVersInt(Itm) <= SupExtDrawing.DwgVersMax() Then
                        ' Creates an empty database not bound to an open document, which
                        ' ReadDwgFile then fills; FileShare.ReadWrite lets the file be read while
                        ' others have it open.
                        Using Obj = New Database(False, True)
                            Using Trx As Transaction = Obj.TransactionManager.StartTransaction()
                                ' Read in drawing to be checked into the database object
                                Obj.ReadDwgFile(Itm, FileShare.ReadWrite, False, Nothing)

                                Dim Tbl As BlockTable = CType(Obj.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

                                For Each Rcd As ObjectId In Tbl
                                    ' Once any reference has flagged this drawing, the remaining
                                    ' block table records are skipped.
                                    If Verbose Then Exit For

                                    Dim BtrRcd As BlockTableRecord = CType(Trx.GetObject(Rcd, OpenMode.ForRead), BlockTableRecord)

                                    ' Only layout records (model and paper space) are scanned, so
                                    ' references nested inside block definitions are not examined.
                                    If BtrRcd.IsLayout Then
                                        For Each Obj2 As ObjectId In BtrRcd
                                            Dim Obj3 As Entity = CType(Trx.GetObject(Obj2, OpenMode.ForRead), Entity)

                                            If TypeOf (Obj3) Is BlockReference Then
                                                Dim FilPth As String
                                                Dim DwgDtm As Date
                                                ' Reset to Nothing for every reference so data from
                                                ' a previous reference never carries over.
                                                Dim DwgDsc() As Object = Nothing
                                                Dim DwgSet() As Short = Nothing

                                                SupExtEntity.XdataGet(Obj3, "ALVOVEX_BELSARO", DwgSet, DwgDsc)

                                                If DwgDsc IsNot Nothing AndAlso DwgDsc.Length > 0 Then
                                                    FilPth = ""

                                                    ' Two data layouts are recognised by their first
                                                    ' element, with the path and stored time at
                                                    ' different positions; DwgDsc(3) is read as the flag
                                                    ' word in both.
                                                    Select Case DwgDsc(0)
                                                        Case "ALVOVEX_BELSARO"
                                                            FilPth = DwgDsc(2)
                                                            DwgDtm = DwgDsc(5)

                                                        Case "ALVOVEX_BELSARO20"
                                                            FilPth = DwgDsc(1)
                                                            DwgDtm = DwgDsc(4)
                                                    End Select

                                                    If GenSystem.FileExists(FilPth) Then
                                                        Dim FilDtm As Date = GenSystem.FileTime(FilPth)

                                                        ' Needs the file time to be later than the stored
                                                        ' time by a positive number of minutes, e.g. stored
                                                        ' 10:00 and file 10:05 gives 5 and qualifies, while
                                                        ' equal times give 0 and do not.
                                                        If DateDiff("n", DwgDtm, FilDtm) > 0 AndAlso IsNumeric(DwgDsc(3)) Then
                                                            ' Only when bit 0 of the flag word is clear is the
                                                            ' drawing flagged; Exit For leaves the entity loop
                                                            ' and the check at the top of the record loop ends
                                                            ' that loop too.
                                                            If (CInt(DwgDsc(3)) And 1) = 0 Then Verbose = True : Exit For
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            End Using
                        End Using
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "[" & Path.GetFileName(Itm) & "] Incompatible Drawing!", True)
                    End If
                    Catch
                        ' Any failure while reading, including an unexpected data layout, records
                        ' the file as unflagged.
                        Verbose = False
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "[" & Path.GetFileName(Itm) & "] Unable to Read Drawing!", True)
                    End Try

                    ' Columns are the flag, the full path and an empty status cell that
                    ' UpdRes_Click fills later.
                    ResGrd.Rows.Add(New Object() {Verbose, Itm, ""})

                    FilCnt = FilCnt + 1
                    ' The division yields a Double, which is rounded on assignment, e.g. 2 of 3
                    ' files gives 66.67 and shows 67%.
                    ProVal = FilCnt / Itms.Length * 100
                    ProBar.Value = ProVal
                    ProLbl.Text = ProVal.ToString & "%"
                    GenSystem.DoEvents()
                Else
                    Exit For
                End If
            Next

            ' Set to 100% even when the run was stopped early.
            ProBar.Value = 100
            ProLbl.Text = "100%"

            Cursor = Cursors.Default
            GenSystem.DoEvents()
        End If
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        KeyPreview = True
    End Sub

    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then
            Dim OnScr As Boolean = False

            For Each Scn As Screen In Screen.AllScreens
                ' The form counts as visible only if its whole rectangle lies inside a single
                ' screen's working area; otherwise it is recentred on its parent.
                If Scn.WorkingArea.Contains(New Rectangle(Left, Top, Width, Height)) Then
                    OnScr = True
                    Exit For
                End If
            Next

            If Not OnScr Then CenterToParent()
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, "PriDwgUpdate")
    End Sub

    Private Sub StartStop_Click(sender As Object, e As EventArgs) Handles StaStp.Click
        ' The same button both starts and stops; DoProcess runs inside this handler, and the flag
        ' and captions are restored when it returns.
        If PrcAct = False Then
            ResGrd.Rows.Clear()
            StaStp.Text = "Stop Search"
            PrcAct = True

            DoProcess()

            StaStp.Text = "Start Search"
            PrcFrm.Text = "Processing"
            PrcAct = False
        Else
            ' Clearing PrcAct here is what DoProcess checks before each file, so the scan ends at
            ' the next file boundary.
            StaStp.Text = "Start Search"
            PrcFrm.Text = "Processing"
            PrcAct = False
        End If
    End Sub

    Private Sub CopyClipboard_Click(sender As Object, e As EventArgs) Handles CpyClp.Click
        If ResGrd.RowCount > 0 Then GenDataGrid.SendToClipboard(ResGrd)
    End Sub


    Private Sub UpdRes_Click(sender As Object, e As EventArgs) Handles UpdRes.Click
        If ResGrd.RowCount > 0 Then
            Dim LstSes As Dictionary(Of String, String)
            Dim LstDwg = New List(Of String)()

            For Idx As Integer = 0 To ResGrd.RowCount - 1
                ' Column 0 holds the flag written by DoProcess and column 1 the full path.
                If ResGrd(0, Idx).Value = True Then LstDwg.Add(ResGrd(1, Idx).Value)
            Next

            Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()

            ' The returned dictionary is keyed by drawing path; its values are written to the
            ' status column of the matching rows.
            LstSes = AppSupport.UpdateNewSession(LstDwg)

            Cursor = Cursors.Default
            GenSystem.DoEvents()

            If LstSes.Count > 0 Then
                For Idx As Integer = 0 To ResGrd.RowCount - 1
                    Dim CurScr As String = ResGrd(1, Idx).Value

                    ' Rows whose path is not a key in the result keep their existing status text.
                    If LstSes.ContainsKey(CurScr) Then ResGrd(2, Idx).Value = LstSes.Item(CurScr)
                Next
            End If

            GenSystem.DoEvents()
        End If
    End Sub
End Class
