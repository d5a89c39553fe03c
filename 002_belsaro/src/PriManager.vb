' Collects every qualifying block reference into a grid with one row per block, and keeps the
' block's ObjectId in the row's Tag so that later handlers can find the block again. The user can
' change cells in two ways: bulk actions chosen in ActLst and applied by CmdBeg to the selected
' rows, or direct cell edits. Both kinds of change paint the cell red, and OptDel hides rows. The
' drawing is untouched until Accept, which erases the blocks of hidden rows, writes link data back
' for rows with any red cell, and passes those ids to PriSupport.UpdateCollection through
' AppSupport.AppPrcLst. Cancel, Escape or closing the window discards the grid changes, while the
' RelPth checkbox state is saved to the registry on every close.
Imports System.ComponentModel
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices.Core

''' <summary>
''' Lists every block reference in the drawing that carries the DSTP_BELSARO xdata. Edits stay in the
''' grid until OK: a red cell marks a row to write back, and a hidden row marks a block to erase.
''' </summary>
Public Class PriManager
    ''' <summary>
    ''' Starts True and is set to False as the last step of MainForm_Load.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Registry subkey under BELSARO, used both when reading and when writing the RelPth checkbox
    ''' state.
    ''' </summary>
    Private ObjKey As String = "PriMgrDia"

    ''' <summary>
    ''' Walks the rows once inside one transaction. Each row is either erased (hidden), rewritten
    ''' (has a red cell), or left alone, judged only by grid state and not by comparing against the
    ''' drawing.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Using TR1 = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim ObjLst As New List(Of ObjectId)
            For I1 = 0 To WrkGrd.RowCount - 1
                Dim ObjSel As ObjectId = CType(WrkGrd.Rows(I1).Tag, ObjectId)
                ' The hidden check runs before the red check, so a row that was edited and then
                ' hidden has its block erased and its edits ignored.
                If WrkGrd.Rows(I1).Visible = False Then
                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, ObjSel)
                    Continue For
                End If
                ' Red is the only dirty flag, so a cell edited back to its original value still
                ' causes a write. The whole record is rebuilt from all seven columns, not just the
                ' changed cell.
                If GenDataGrid.RowHasRed(WrkGrd, I1) Then
                    Dim InfDat = New AppSupport.LinkDataType
                    InfDat.InsNam = CStr(WrkGrd.Rows(I1).Cells("InsNam").Value)
                    InfDat.LnkNam = CStr(WrkGrd.Rows(I1).Cells("LnkNam").Value)
                    InfDat.FilLnk = CStr(WrkGrd.Rows(I1).Cells("FilLnk").Value)
                    ' The grid holds LnkOpt as the text "True" or "False", and the xdata holds "1"
                    ' or "0". For example, "True" becomes "1", while "False" or an empty cell
                    ' becomes "0".
                    InfDat.LnkOpt = CStr(IIf(WrkGrd.Rows(I1).Cells("LnkOpt").Value = "True", "1", "0"))
                    InfDat.OrgDat = CStr(WrkGrd.Rows(I1).Cells("OrgDat").Value)
                    InfDat.StyNam = CStr(WrkGrd.Rows(I1).Cells("StyNam").Value)
                    InfDat.SclFac = CStr(WrkGrd.Rows(I1).Cells("SclFac").Value)
                    Call AppSupport.ObjectLinkWrite(ObjSel, InfDat)
                    Call ObjLst.Add(ObjSel)
                End If
            Next
            ' UpdateCollection runs only when at least one row was rewritten. AppPrcLst is cleared
            ' first so that it holds exactly the ids written in this pass, and erased blocks are
            ' not among them.
            If ObjLst.Count > 0 Then
                Call AppSupport.AppPrcLst.Clear()
                Call AppSupport.AppPrcLst.AddRange(ObjLst.ToArray)
                Call PriSupport.UpdateCollection()
            End If
            ' Commit comes after every erase, write and update call; leaving the Using block
            ' without it would end the transaction without committing.
            TR1.Commit()
        End Using
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets every option control to hidden and to a default width, then reveals only what the
    ''' chosen action needs. Lock and Unlock take no value, so they leave everything hidden.
    ''' </summary>
    Private Sub ActLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ActLst.SelectedIndexChanged
        SelDia.Visible = False
        RelPth.Visible = False
        LabOne.Visible = False
        ValOne.Visible = False
        ValOne.AutoSize = True
        ValOne.Width = 72
        LabTwo.Visible = False
        ValTwo.Visible = False
        Select Case ActLst.Text
            Case "Change Extension"
                LabOne.Visible = True
                LabOne.Text = "Value:"
                ValOne.Visible = True
                ValOne.Text = ".xlsx"
                ValOne.Width = 72
            Case "Change Spreadsheet"
                LabOne.Visible = True
                LabOne.Text = "Value:"
                ValOne.Visible = True
                ValOne.Text = ""
                ValOne.AutoSize = False
                ' The spreadsheet path field is sized from the toolbar so that long paths fit;
                ' AutoSize is turned off first so that the Width takes effect.
                ValOne.Width = TopBar.Width - 600
                SelDia.Visible = True
                RelPth.Visible = True
            Case "Change Style"
                LabOne.Visible = True
                LabOne.Text = "Value:"
                ValOne.Visible = True
                ValOne.Text = "!default"
                ValOne.AutoSize = False
                ValOne.Width = 144
                SelDia.Visible = True
            Case "Change Scale"
                LabOne.Visible = True
                LabOne.Text = "Value:"
                ValOne.Visible = True
                ValOne.Text = "1.00"
                ValOne.Width = 72
            Case "Lock Instance"
            Case "Unlock Instance"
        End Select
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the chosen action to selected rows only, changing the value and painting the cell
    ''' red so that Accept will write it. The three value-based actions exit without change when
    ''' GenStrings.IsValid rejects ValOne; Change Style has no such check.
    ''' </summary>
    Private Sub CmdBeg_Click(sender As Object, e As EventArgs) Handles CmdBeg.Click
        Select Case ActLst.Text
            Case "Change Extension"
                If Not GenStrings.IsValid(ValOne.Text) Then Exit Sub
                For I1 = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I1).Selected Then
                        ' For example, "Data\Plan.xls" with ".xlsx" becomes "Data\Plan.xlsx", and
                        ' a link with no extension gets ".xlsx" appended.
                        WrkGrd.Item("FilLnk", I1).Value = IO.Path.ChangeExtension(CType(WrkGrd.Item("FilLnk", I1).Value, String), ValOne.Text)
                        WrkGrd.Item("FilLnk", I1).Style.ForeColor = Color.Red
                    End If
                Next
            Case "Change Spreadsheet"
                If Not GenStrings.IsValid(ValOne.Text) Then Exit Sub
                For I1 = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I1).Selected Then
                        WrkGrd.Item("FilLnk", I1).Value = ValOne.Text
                        WrkGrd.Item("FilLnk", I1).Style.ForeColor = Color.Red
                    End If
                Next
            Case "Change Scale"
                If Not GenStrings.IsValid(ValOne.Text) Then Exit Sub
                For I1 = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I1).Selected Then
                        WrkGrd.Item("SclFac", I1).Value = ValOne.Text
                        WrkGrd.Item("SclFac", I1).Style.ForeColor = Color.Red
                    End If
                Next
            Case "Change Style"
                For I1 = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I1).Selected Then
                        WrkGrd.Item("StyNam", I1).Value = ValOne.Text
                        WrkGrd.Item("StyNam", I1).Style.ForeColor = Color.Red
                    End If
                Next
            Case "Lock Instance"
                For I1 = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I1).Selected Then
                        ' Uses the same "True"/"False" text that Load puts in the grid and that
                        ' Accept maps back to "1"/"0".
                        WrkGrd.Item("LnkOpt", I1).Value = "True"
                        WrkGrd.Item("LnkOpt", I1).Style.ForeColor = Color.Red
                    End If
                Next
            Case "Unlock Instance"
                For I1 = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(I1).Selected Then
                        WrkGrd.Item("LnkOpt", I1).Value = "False"
                        WrkGrd.Item("LnkOpt", I1).Style.ForeColor = Color.Red
                    End If
                Next
        End Select
    End Sub

    Private Sub LnkGrd_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles WrkGrd.RowEnter
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, including the Me.Close at the end of Accept, so the checkbox
        ' choice is kept even when edits are discarded.
        Call GenRegistry.RegPutValue("BELSARO", ObjKey, "RelPth", RelPth.Checked)
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' The form receives this key only because Load sets KeyPreview to True, which routes keys
        ' from the grid to the form first.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Only INSERT entities whose xdata names the DSTP_BELSARO application are listed. If the
    ''' selection finds none, the grid stays empty and the title shows (0).
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The theme is applied before the grid is filled.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        RelPth.Checked = CType(GenRegistry.RegGetValue("BELSARO", ObjKey, "RelPth", False), Boolean)
        WrkGrd.Rows.Clear()
        ' Two-entry filter: DXF group 0 must be "INSERT" and xdata group 1001, the registered
        ' application name, must be DSTP_BELSARO, so both must match.
        Dim TypLst(1) As TypedValue
        TypLst.SetValue(New TypedValue(CType(DxfCode.Start, Integer), "INSERT"), 0)
        TypLst.SetValue(New TypedValue(1001, "DSTP_BELSARO"), 1)
        Dim Filter As New SelectionFilter(TypLst)
        ' SelectAll scans the whole drawing without prompting. Any status other than OK, such as
        ' when nothing matches, skips filling, and the grid stays empty.
        Dim SelRes As PromptSelectionResult = Application.DocumentManager.MdiActiveDocument.Editor.SelectAll(Filter)
        If SelRes.Status = PromptStatus.OK Then
            Dim ObjSet As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            Using TR1 = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                For Each ObjId In ObjSet
                    Dim LinInf = AppSupport.ObjectLinkRead(ObjId)
                    Dim RowNew As Integer = WrkGrd.Rows.Add
                    ' FilDat stays blank when FilAct is Nothing. For online documents it shows the
                    ' stored OrgDat rather than a file time read from disk.
                    If LinInf.FilAct IsNot Nothing Then
                        If LinInf.OnlineDoc Then
                            WrkGrd.Rows(RowNew).Cells("FilDat").Value = LinInf.OrgDat
                        Else
                            WrkGrd.Rows(RowNew).Cells("FilDat").Value = GenSystem.FileTime(LinInf.FilAct)
                        End If
                    End If
                    WrkGrd.Rows(RowNew).Cells("InsNam").Value = LinInf.InsNam
                    WrkGrd.Rows(RowNew).Cells("LnkNam").Value = LinInf.LnkNam
                    WrkGrd.Rows(RowNew).Cells("FilLnk").Value = LinInf.FilLnk
                    WrkGrd.Rows(RowNew).Cells("LnkOpt").Value = IIf(LinInf.LnkOpt = "1", "True", "False")
                    WrkGrd.Rows(RowNew).Cells("OrgDat").Value = LinInf.OrgDat
                    WrkGrd.Rows(RowNew).Cells("StyNam").Value = LinInf.StyNam
                    WrkGrd.Rows(RowNew).Cells("SclFac").Value = LinInf.SclFac
                    ' Every other handler recovers the block from this Tag, so it must be set on
                    ' each row added.
                    WrkGrd.Rows(RowNew).Tag = ObjId
                Next
                TR1.Commit()
            End Using
        End If
        ' Sorting moves each row together with its Tag, so the index-based loops in Accept and
        ' CmdBeg still pair cells with the right block.
        WrkGrd.Sort(WrkGrd.Columns(0), ListSortDirection.Ascending)
        LnkFrm.Text = "Drawing Links (" & WrkGrd.RowCount.ToString & ")"
        ' Clearing the current cell means OptZom does nothing until the user clicks a row.
        WrkGrd.CurrentCell = Nothing
        SelDia.Visible = False
        RelPth.Visible = False
        Me.KeyPreview = True
        IsInit = False
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    ''' <summary>
    ''' Centres the form on its parent when its rectangle is not wholly inside any screen's working
    ''' area. For example, a form at Left 3000 on a single screen 1920 pixels wide fails every check
    ''' and is recentred.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Dim MulSup As Boolean = False
            For Each ActScr In Screen.AllScreens()
                If ActScr.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    MulSup = True
                    Exit For
                End If
            Next
            If Not MulSup Then Me.CenterToParent()
        End If
    End Sub

    Private Sub OptAll_Click(sender As Object, e As EventArgs) Handles OptAll.Click
        For I1 = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(I1).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Only hides rows, and OptUnd brings them all back. Deletion happens in Accept, which erases
    ''' the block behind each row still hidden at that time.
    ''' </summary>
    Private Sub OptDel_Click(sender As Object, e As EventArgs) Handles OptDel.Click
        For I1 = 0 To WrkGrd.RowCount - 1
            If WrkGrd.Rows(I1).Selected Then WrkGrd.Rows(I1).Visible = False
        Next
    End Sub

    Private Sub OptInf_Click(sender As Object, e As EventArgs) Handles OptInf.Click
        ' Exactly one selected row is required, and the block is read from that row.
        If WrkGrd.SelectedRows.Count <> 1 Then MsgBox("Select A Single Record", MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        Dim MsgStr As String = ""
        Dim ObjSel As ObjectId = CType(WrkGrd.SelectedRows(0).Tag, ObjectId)
        Dim GrpCod(7) As Short
        Dim GrpVal(7) As Object
        Using TR1 = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim AcBr1 = CType(ObjSel.GetObject(OpenMode.ForRead), BlockReference)
            MsgStr &= "Layer: " & AcBr1.Layer & vbCrLf
            MsgStr &= "Color: " & AcBr1.Color.ToString & vbCrLf
            MsgStr &= "Point: " & SupExtPoint3d.ToStringXYZ(AcBr1.Position, "0.00") & vbCrLf
            MsgStr &= "Scale: " & AcBr1.ScaleFactors.X.ToString("0.00") & vbCrLf
            MsgStr &= "Rotation: " & GenDouble.ToDegrees(AcBr1.Rotation).ToString("0.00") & vbCrLf
            ' Shows the handle in hexadecimal, the form AutoCAD uses for handles.
            MsgStr &= "Handle: " & AcBr1.Handle.Value.ToString("X") & vbCrLf
            MsgBox(MsgStr, MsgBoxStyle.Information, Me.Text)
            TR1.Commit()
        End Using
    End Sub

    Private Sub OptNon_Click(sender As Object, e As EventArgs) Handles OptNon.Click
        For I1 = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(I1).Selected = False
        Next
    End Sub

    Private Sub OptRun_Click(sender As Object, e As EventArgs) Handles OptRun.Click
        If WrkGrd.SelectedRows.Count <> 1 Then MsgBox("Select A Single Record", MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        Dim FilNam As String = CType(WrkGrd.Item("FilLnk", WrkGrd.SelectedRows(0).Index).Value, String)
        Dim LnkNam As String = CType(WrkGrd.Item("LnkNam", WrkGrd.SelectedRows(0).Index).Value, String)
        ' The stored link may be relative, so it is resolved first. If the resolved file is
        ' missing, the method returns silently.
        Dim FilFul As String = AppSupport.ActualFileName(FilNam)
        If Not IO.File.Exists(FilFul) Then Exit Sub
        ' The Using block disposes the driver once the range has been shown.
        Using ComHan = New ExcelComDriver(False)
            Call ComHan.FileOpen(FilFul)
            Call ComHan.ShowRange(LnkNam)
        End Using
    End Sub

    Private Sub OptUnd_Click(sender As Object, e As EventArgs) Handles OptUnd.Click
        For I1 = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(I1).Visible = True
        Next
    End Sub

    Private Sub OptZom_Click(sender As Object, e As EventArgs) Handles OptZom.Click
        ' Uses the current cell rather than the selection, unlike OptInf and OptRun, so it works
        ' with no row selected as long as a cell is current.
        If WrkGrd.CurrentCell Is Nothing Then Exit Sub
        Dim ObjSel As ObjectId = CType(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Tag, ObjectId)
        Using TR1 = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim AcBr1 = CType(ObjSel.GetObject(OpenMode.ForRead), BlockReference)
            SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, AcBr1.GeometricExtents.MinPoint, AcBr1.GeometricExtents.MaxPoint, 0.05)
            TR1.Commit()
        End Using
    End Sub

    Private Sub SelDia_Click(sender As Object, e As EventArgs) Handles SelDia.Click
        Select Case ActLst.Text
            Case "Change Spreadsheet"
                Using SpsDlg As New OpenFileDialog
                    SpsDlg.Filter = "All Supported Formats|*.xls;*.xlsm;*.xlsx|Excel Binary Files (*.xls)|*.xls|Excel Macro Workbook (*.xlsm)|*.xlsm|Excel OpenXML Files (*.xlsx)|*.xlsx"
                    SpsDlg.Title = "Select Spreadsheet File"
                    If SpsDlg.ShowDialog() = DialogResult.OK Then
                        ' With RelPth checked, the path is stored relative to the active drawing's
                        ' full path instead of as the absolute file name.
                        If Not RelPth.Checked Then
                            ValOne.Text = SpsDlg.FileName
                        Else
                            ValOne.Text = GenSystem.GetRelativePath(SupExtEditor.DwgFull(SupExtEditor.ActEdt), SpsDlg.FileName)
                        End If
                    End If
                End Using
            Case "Change Style"
                Dim SelLst As New List(Of String)
                ' Offers style names taken from the XSF files found, each shown as the file name
                ' without extension. An empty choice leaves ValOne unchanged.
                Dim SclLst As List(Of String) = AppSupport.FindStylesAll("XSF")
                For Each FilNam In SclLst
                    SelLst.Add(IO.Path.GetFileNameWithoutExtension(FilNam))
                Next
                Dim SclNam As String = GenSelectMod.SelectItem("Select Style", SelLst, False)
                If SclNam.Length > 0 Then ValOne.Text = SclNam
        End Select
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, "PriRefManager")
    End Sub

    Private Sub WrkGrd_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
        ' Marks the cell red after any edit, even one that leaves the value unchanged, so Accept
        ' will rewrite that row.
        WrkGrd(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
    End Sub

    ''' <summary>
    ''' The four toolbar export handlers each pass the whole grid to a shared helper, which sends it
    ''' to a browser, a drawing table, Excel or Word.
    ''' </summary>
    Private Sub TbrBro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrBro.Click
        GenDataGrid.SendToBrowser(WrkGrd, "")
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

End Class
