' Collects a list of drawing paths, optionally narrows it to chosen block names, and exports every
' matching block reference from those drawings into the workbook open in the running Excel
' instance, with one worksheet per block name. Paths enter SrcLst from a file picker, a folder
' scan or a text list, and can be saved back to a text list. BlkScn_Click and Accept_Click both
' open each listed drawing as a side database, read-only, inside a transaction, and skip any
' drawing that fails the version check. BlkScn_Click fills ResLst with definition names, and
' Accept_Click only reads ResLst when BlkRes is checked, so the scan must run first for a
' restricted export to match anything.
Imports System.IO
Imports System.Text
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Class SecBlokScan

    ''' <summary>
    ''' Exports block references from the layouts of each listed drawing into the active Excel
    ''' workbook. Excel must already be running with a workbook open. Any exception ends the whole
    ''' run and goes straight to restoring the cursor.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        If SrcLst.Items.Count > 0 Then
            ' start wait cursor
            Me.Cursor = Cursors.WaitCursor
            DoEvents()
            Try
                ' create a list of names of all excel worksheets in the current workbook
                Dim XLwbkSheetNames As New List(Of String)
                Dim XLapp As Object = GetActiveObject("Excel.Application")
                Dim XLsheetCounter As Integer
                For XLsheetCounter = 1 To XLapp.ActiveWorkbook.Sheets.Count
                    XLwbkSheetNames.Add(XLapp.ActiveWorkbook.Sheets(XLsheetCounter).Name)
                Next
                For Each DwgName As String In SrcLst.Items
                    If DwgVersInt(DwgName) <= DwgVersMax() Then
                        Using SecDat As New Database(False, True)
                        Using ST As Transaction = SecDat.TransactionManager.StartTransaction
                            SecDat.ReadDwgFile(DwgName, FileShare.ReadWrite, True, "")
                            ' ObjectId.GetObject works through the top transaction, which is ST
                            ' here, so the table is disposed along with it.
                            Dim BT As BlockTable = SecDat.BlockTableId.GetObject(OpenMode.ForRead)
                            For Each BTR_ObjID As ObjectId In BT
                                Dim BTR As BlockTableRecord = ST.GetObject(BTR_ObjID, OpenMode.ForRead)
                                ' Only layout records, meaning model space and paper space
                                ' layouts, are walked, so references nested inside other block
                                ' definitions are not exported.
                                If BTR.IsLayout Then
                                    For Each EntID As ObjectId In BTR
                                        Dim Ent As Entity = ST.GetObject(EntID, OpenMode.ForRead)
                                        If TypeOf Ent Is BlockReference Then
                                            Dim BlkRef As BlockReference = Ent
                                            Dim BlkRec As BlockTableRecord = ST.GetObject(BlkRef.BlockTableRecord, OpenMode.ForRead)
                                            ' Skips anonymous blocks (names starting with "*") and
                                            ' "ADCADD_ZZ" in any letter case. When BlkRes is
                                            ' checked, only names checked in ResLst pass, and if
                                            ' none are checked nothing is exported.
                                            If Not BlkRec.Name.StartsWith("*") AndAlso BlkRec.Name.ToUpper <> "ADCADD_ZZ" AndAlso (Not BlkRes.Checked Or ResLst.CheckedItems.Contains(BlkRec.Name)) Then
                                                Dim WbkSht As Object = Nothing
                                                Dim WshName As String = BlkRec.Name
                                                ' Builds the header the first time a block name is
                                                ' met: five fixed columns, one column per attribute
                                                ' definition in definition order from column 6, then
                                                ' *DWGNAME* and *DWGPATH*. For example, tags TAG1
                                                ' and TAG2 go in columns 6 and 7, with *DWGNAME* in
                                                ' 8 and *DWGPATH* in 9. The header comes from the
                                                ' definition in the drawing where the name first
                                                ' appears.
                                                If Not XLwbkSheetNames.Contains(WshName) Then
                                                    WbkSht = XLapp.ActiveWorkbook.WorkSheets.Add
                                                    WbkSht.Name = WshName
                                                    WbkSht.Cells(1, 1).Value = "Handle"
                                                    WbkSht.Cells(1, 2).Value = "Block Name"
                                                    WbkSht.Cells(1, 3).Value = "X-Value"
                                                    WbkSht.Cells(1, 4).Value = "Y-Value"
                                                    WbkSht.Cells(1, 5).Value = "Z-Value"
                                                    Dim XLattcol As Integer = 6
                                                    If BlkRec.HasAttributeDefinitions Then
                                                        For Each AttID As ObjectId In BlkRec
                                                            Dim Attent As Entity = ST.GetObject(AttID, OpenMode.ForRead)
                                                            If TypeOf Attent Is AttributeDefinition Then
                                                                Dim AttDef As AttributeDefinition = Attent
                                                                WbkSht.Cells(1, XLattcol).Value = AttDef.Tag
                                                                XLattcol += 1
                                                            End If
                                                        Next
                                                    End If
                                                    WbkSht.Cells(1, XLattcol).Value = "*DWGNAME*"
                                                    XLattcol += 1
                                                    WbkSht.Cells(1, XLattcol).Value = "*DWGPATH*"
                                                    ' The new sheet is active after Add, so this moves
                                                    ' the active cell one row below the selection,
                                                    ' leaving the header row for the rows that follow.
                                                    WbkSht.Cells(XLapp.Selection.Row + 1, 1).Activate()
                                                    XLwbkSheetNames.Add(WshName)
                                                Else
                                                    WbkSht = XLapp.ActiveWorkbook.WorkSheets(WshName)
                                                    WbkSht.Activate()
                                                End If
                                                ' The write row is whatever cell is selected on the
                                                ' sheet, not a count kept in code.
                                                Dim XLrowcounter As Integer = XLapp.Selection.Row
                                                ' The handle is stored as decimal text, and its hex
                                                ' form goes in a cell comment. For example, a handle
                                                ' value of 255 gives "255" with the comment "FF".
                                                WbkSht.Cells(XLrowcounter, 1).Value = BlkRef.Handle.Value.ToString
                                                WbkSht.Cells(XLrowcounter, 1).AddComment(Hex(BlkRef.Handle.Value))
                                                WbkSht.Cells(XLrowcounter, 2).Value = WshName
                                                ' The full drawing path is kept as a comment on the
                                                ' block name cell.
                                                WbkSht.Cells(XLrowcounter, 2).AddComment(DwgName)
                                                WbkSht.Cells(XLrowcounter, 3).Value = BlkRef.Position.X.ToString
                                                WbkSht.Cells(XLrowcounter, 4).Value = BlkRef.Position.Y.ToString
                                                WbkSht.Cells(XLrowcounter, 5).Value = BlkRef.Position.Z.ToString
                                                If BlkRef.AttributeCollection.Count > 0 Then
                                                    For Each AttID As ObjectId In BlkRef.AttributeCollection
                                                        Dim AttRef As AttributeReference = ST.GetObject(AttID, OpenMode.ForRead)
                                                        ' Matches the attribute tag against the header row,
                                                        ' columns 6 to 255, ignoring case. The first
                                                        ' matching column receives the text, formatted as
                                                        ' text ("@") so values such as leading zeros
                                                        ' survive. Tags with no header column are dropped.
                                                        For XLcellcounter As Integer = 6 To 255
                                                            If UCase(WbkSht.Cells(1, XLcellcounter).Value) = AttRef.Tag.ToUpper Then
                                                                WbkSht.Cells(XLrowcounter, XLcellcounter).NumberFormat = "@"
                                                                WbkSht.Cells(XLrowcounter, XLcellcounter).Value = AttRef.TextString
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                End If
                                                ' The scan starts at column 5 and stops at
                                                ' *DWGPATH*, which always follows *DWGNAME* in the
                                                ' header, so both get filled. The leading apostrophe
                                                ' makes Excel store the file name as text.
                                                For XLcellcounter As Integer = 5 To 255
                                                    If UCase(WbkSht.Cells(1, XLcellcounter).Value) = "*DWGNAME*" Then
                                                        WbkSht.Cells(XLrowcounter, XLcellcounter).Value = "'" & Path.GetFileName(DwgName)
                                                    ElseIf UCase(WbkSht.Cells(1, XLcellcounter).Value) = "*DWGPATH*" Then
                                                        WbkSht.Cells(XLrowcounter, XLcellcounter).Value = Path.GetDirectoryName(DwgName)
                                                        Exit For
                                                    End If
                                                Next
                                                ' Moves the selection down one row so the next
                                                ' reference on this sheet lands below this one.
                                                WbkSht.Cells(XLapp.Selection.Row + 1, 1).Activate()
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End Using
                        End Using
                    Else
                        ' Incompatible drawings are reported by file name only and processing
                        ' continues with the next path.
                        EchoString(ActEdt, "[" & Path.GetFileName(DwgName) & "] Incompatible Drawing!", True)
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Reached after an exception as well, since the Catch block swallows it.
            Me.Cursor = Cursors.Default
            DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Empties only the drawing list; ResLst and its check states stay as they are.
    ''' </summary>
    Private Sub AddClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddClr.Click
        SrcLst.Items.Clear()
    End Sub

    ''' <summary>
    ''' Each line of the chosen text file becomes one entry, read in the system default encoding.
    ''' Lines already in the list are skipped; comparison is exact and case-sensitive.
    ''' </summary>
    Private Sub AddTxtList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddLst.Click
        Dim fnb As New OpenFileDialog With {.Title = "Select Data Source", .Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*", .RestoreDirectory = True}
        If fnb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Using sr As New StreamReader(fnb.FileName, System.Text.Encoding.Default)
                While sr.Peek >= 0
                    Dim linein As String = sr.ReadLine()
                    If Not SrcLst.Items.Contains(linein) Then
                        SrcLst.Items.Add(linein)
                    End If
                End While
                sr.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Writes one path per line, overwriting the file, in the same default encoding
    ''' AddTxtList_Click reads, so a saved list reloads unchanged.
    ''' </summary>
    Private Sub AddSavList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSav.Click
        Dim fnb As New SaveFileDialog With {.Title = "Create Data File", .Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*", .RestoreDirectory = True}
        If fnb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Using sw As New StreamWriter(fnb.FileName, False, System.Text.Encoding.Default)
                For Idx As Integer = 0 To SrcLst.Items.Count - 1
                    sw.WriteLine(SrcLst.Items.Item(Idx))
                Next
                sw.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Adds each picked drawing unless the identical path string is already listed.
    ''' </summary>
    Private Sub AddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFil.Click
        Using fnb As New OpenFileDialog With {.Filter = "CAD Drawing Files (*.dwg)|*.dwg", .Title = "Select Drawing File(s)", .Multiselect = True}
            If fnb.ShowDialog() = Windows.Forms.DialogResult.OK Then
                For Each File As String In fnb.FileNames
                    If Not SrcLst.Items.Contains(File) Then
                        SrcLst.Items.Add(File)
                    End If
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Adds every .dwg file in the chosen folder, including all subfolders when IncSub is checked,
    ''' skipping paths already listed.
    ''' </summary>
    Private Sub AddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFol.Click
        Dim fnb As New FolderBrowserDialog With {.Description = "Select Folder to Scan", .ShowNewFolderButton = False}
        If fnb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim ProcessFolder As String = fnb.SelectedPath
            Dim FileList() As String
            If Not IncSub.Checked Then
                FileList = System.IO.Directory.GetFiles(ProcessFolder, "*.dwg", System.IO.SearchOption.TopDirectoryOnly)
            Else
                FileList = System.IO.Directory.GetFiles(ProcessFolder, "*.dwg", System.IO.SearchOption.AllDirectories)
            End If
            For Each File As String In FileList
                If Not SrcLst.Items.Contains(File) Then
                    SrcLst.Items.Add(File)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the block restriction controls together with the BlkRes check box.
    ''' </summary>
    Private Sub BlkRes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkRes.CheckedChanged
        If BlkRes.Checked Then
            BlkScn.Enabled = True
            ResLst.Enabled = True
            SelAll.Enabled = True
            ClrAll.Enabled = True
        Else
            BlkScn.Enabled = False
            ResLst.Enabled = False
            SelAll.Enabled = False
            ClrAll.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ResLst with the distinct block definition names found across all listed drawings.
    ''' The list is cleared first, so earlier check marks are lost and the user must re-select after
    ''' each scan.
    ''' </summary>
    Private Sub BlkScn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkScn.Click
        If SrcLst.Items.Count > 0 Then
            ' start wait cursor
            Me.Cursor = Cursors.WaitCursor
            ResLst.Items.Clear()
            Dim DwgCount As Integer = 0
            For Each DwgName As String In SrcLst.Items
                If DwgVersInt(DwgName) <= DwgVersMax() Then
                    Using SecDat As New Database(False, True)
                        Using ST As Transaction = SecDat.TransactionManager.StartTransaction
                            SecDat.ReadDwgFile(DwgName, FileShare.ReadWrite, True, "")
                            Dim BT As BlockTable = SecDat.BlockTableId.GetObject(OpenMode.ForRead)
                            For Each BTR_ObjID As ObjectId In BT
                                Dim BTR As BlockTableRecord = ST.GetObject(BTR_ObjID, OpenMode.ForRead)
                                ' Keeps only ordinary definitions: not layouts, not xrefs or
                                ' overlays, not anonymous. A name already listed from an earlier
                                ' drawing is not added again.
                                If Not BTR.IsLayout AndAlso BTR.IsFromExternalReference = False AndAlso BTR.IsFromOverlayReference = False AndAlso Not BTR.Name.StartsWith("*") AndAlso Not ResLst.Items.Contains(BTR.Name) Then
                                    ResLst.Items.Add(BTR.Name)
                                End If
                            Next
                        End Using
                    End Using
                Else
                    EchoString(ActEdt, "[" & Path.GetFileName(DwgName) & "] Incompatible Drawing!", True)
                End If
                DwgCount += 1
            Next
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Calling BlkRes_CheckedChanged directly syncs the restriction controls with BlkRes's initial
    ''' state. KeyPreview lets the form see Escape even when a child control has focus.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        BlkRes_CheckedChanged(Nothing, Nothing)
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Unchecks every block name. With BlkRes on, Accept_Click then exports nothing.
    ''' </summary>
    Private Sub ClrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClrAll.Click
        For idx As Integer = 0 To ResLst.Items.Count - 1
            ResLst.SetItemChecked(idx, False)
        Next
    End Sub

    Private Sub DoProcess()

    End Sub

    ''' <summary>
    ''' Opens help under the "SecBlockScan" topic key.
    ''' </summary>
    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, "SecBlockScan")
    End Sub

    ''' <summary>
    ''' When the form is shown, recenters it on its parent if its bounds do not fit entirely inside
    ''' any screen's working area. This covers a saved position on a monitor that is no longer
    ''' attached.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Dim val As Boolean = False
            For Each scr As System.Windows.Forms.Screen In Windows.Forms.Screen.AllScreens
                If scr.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    val = True
                    Exit For
                End If
            Next
            If val = False Then
                Me.CenterToParent()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the total and checked block counts in the BlkFrm caption.
    ''' </summary>
    Private Sub ResLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResLst.SelectedIndexChanged
        BlkFrm.Text = "(" & ResLst.Items.Count.ToString & ") Blocks, (" & ResLst.CheckedItems.Count.ToString & ") Selected"
    End Sub

    ''' <summary>
    ''' Checks every block name so a restricted export covers all scanned blocks.
    ''' </summary>
    Private Sub SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelAll.Click
        For idx As Integer = 0 To ResLst.Items.Count - 1
            ResLst.SetItemChecked(idx, True)
        Next
    End Sub
End Class
