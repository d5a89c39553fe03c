' Counts block references picked in the drawing and writes each chosen block name with its count
' into the active Excel sheet. ObjSel_Click fills OidLst from a selection limited to INSERT
' entities and lists each distinct non-anonymous name. BlkLst_SelectedIndexChanged recounts the
' inserts for the highlighted names. Accept_Click reopens each reference inside a transaction,
' counts matches for each selected name and writes two columns starting at Excel's current
' selection, asking first if CheckOverwrite finds filled cells. Accept starts disabled and is
' enabled only when a selection yields at least one listed name, so OidLst is set before an export
' runs.
Option Explicit On

Imports Autodesk.AutoCAD.DatabaseServices

Public Class SecBlokCount
    ''' <summary>
    ''' Object ids from the last successful selection, read by the list fill, the live count and the
    ''' export; each new selection replaces the whole list.
    ''' </summary>
    Private OidLst As List(Of ObjectId)

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        Dim Tax As String
        Dim Tay As String
        Dim Acr As Integer
        Dim Acc As Integer
        Dim Cnt As Integer
        Dim ExlApp = ExcelStart()
        ' Val then Int keeps the major version number, e.g. "8.0" gives 8 and is rejected, while
        ' anything from 9 upward proceeds.
        If Int(Val(ExlApp.Version)) >= 9 Then
            ' The top-left cell of the user's current Excel selection becomes the anchor for all
            ' output.
            With ExlApp.Selection
                Acr = .Row
                Acc = .Column
            End With
            Dim OWR As Boolean = True
            ' The length passed is the selected count minus one, so the check covers one row per
            ' name across two columns; with nothing selected it is -1, the loop is skipped and no
            ' prompt appears.
            If CheckOverwrite(ExlApp, Acr, Acc, BlkLst.SelectedItems.Count - 1) Then
                If MsgBox("Running this command will overwrite current Excel!", MsgBoxStyle.OkCancel, "BELSARO") = MsgBoxResult.Ok Then
                    OWR = True
                Else
                    OWR = False
                End If
            End If
            If OWR Then
                Dim Txs As Transaction = ActDbs.TransactionManager.StartTransaction
                Using Txs
                    ' Each selected name rescans all of OidLst. The comparison here ignores case,
                    ' unlike the exact Contains used for the live count.
                    For Each Bln As String In BlkLst.SelectedItems
                        Dim BlkCnt As Integer = 0
                        For Each BlkOid As ObjectId In OidLst
                            Dim AclBlk As BlockReference = CType(BlkOid.GetObject(OpenMode.ForRead), BlockReference)
                            ' Names starting with "*" are anonymous blocks; they are skipped here
                            ' just as in the list fill, so they never count.
                            If Not AclBlk.Name.StartsWith("*") Then
                                If AclBlk.Name.ToUpper = Bln.ToUpper Then
                                    BlkCnt += 1
                                End If
                            End If
                        Next
                        ' NamCnt decides column order: checked puts the name first and the count
                        ' second, otherwise the count comes first.
                        If NamCnt.Checked Then
                            Tax = Bln
                            Tay = BlkCnt.ToString
                        Else
                            Tax = BlkCnt.ToString
                            Tay = Bln
                        End If
                        ' Cnt starts at zero and advances one row per name; e.g. with anchor B3
                        ' and three names, rows 3 to 5 of columns B and C are written.
                        ExlApp.Cells(Acr + Cnt, Acc).Activate
                        ExlApp.ActiveCell.Value = Tax
                        ExlApp.Cells(Acr + Cnt, Acc + 1).Activate
                        ExlApp.ActiveCell.Value = Tay
                        Cnt = Cnt + 1
                    Next
                    ' The guard keeps the range from ending above the anchor row when no names are
                    ' selected.
                    If BlkLst.SelectedItems.Count > 0 Then
                        Dim AclRng As Object = ExlApp.Range(ExlApp.Cells(Acr, Acc), ExlApp.Cells(Acr + BlkLst.SelectedItems.Count - 1, Acc + 1))
                        Call AutoFitWithMinWidth(AclRng)
                    End If
                    ' Reactivating the anchor returns Excel's selection to the start of the
                    ' written block.
                    With ExlApp
                        .Cells(Acr, Acc).Activate
                    End With
                    ' The transaction only reads objects; committing ends it.
                    Txs.Commit
                End Using
            End If
        Else
            ' Excel not installed or Version Lower then 2000
            MsgBox("Microsoft Excel Version Not Supported" & vbCrLf & "This application requires Excel 2000 or higher.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End If
        ' Brings the first process named EXCEL to the foreground, on both the supported and
        ' unsupported branches.
        AppActivate(Process.GetProcessesByName("EXCEL")(0).Id)
        GenMarshal.ReleaseObject(ExlApp)
        EchoString(ActEdt, "XL2CADTBC command finished", True)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Attaches to a running Excel; if that throws, starts a new visible instance with one
    ''' workbook. The count check afterwards adds a workbook to an attached instance that has none
    ''' open.
    ''' </summary>
    Private Function ExcelStart()
        Dim ExlApp = Nothing
        Try
            ExlApp = GenMarshal.GetActiveObject("Excel.Application")
        Catch ex As Exception
            ExlApp = GenMarshal.CreateNewObject("Excel.Application")
            With ExlApp.Application
                .Visible = True
            End With
            ExlApp.Workbooks.Add()
        End Try
        If ExlApp.Workbooks.Count = 0 Then ExlApp.Workbooks.Add()
        Return ExlApp
    End Function

    ''' <summary>
    ''' Returns True if any cell in the block of length+1 rows by two columns holds something. Each
    ''' cell is activated while checking, which moves Excel's selection.
    ''' </summary>
    Private Function CheckOverwrite(ByRef ExlApp As Object, ByVal Row As Integer, ByVal Col As Integer, ByVal length As Integer) As Boolean
        Dim OWR As Boolean = False
        For RowCnt As Integer = 0 To length
            For ColCnt As Integer = 0 To 1
                ExlApp.Cells(Row + RowCnt, Col + ColCnt).Activate
                ' A cell counts as empty only when both its formula and its value compare equal to
                ' Nothing.
                If (Not ((ExlApp.ActiveCell.Formula = Nothing) And (ExlApp.ActiveCell.Value = Nothing))) Then
                    OWR = True
                End If
            Next
        Next
        Return OWR
    End Function

    ''' <summary>
    ''' Autofits each column of rng, then widens any column narrower than minWidth, so a column
    ''' holding only short counts stays at least 8.1 wide by default.
    ''' </summary>
    Sub AutoFitWithMinWidth(ByVal rng As Object, Optional ByVal minWidth As Double = 8.1)
        For Each col In rng.Columns
            col.AutoFit
            If col.ColumnWidth < minWidth Then col.ColumnWidth = minWidth
        Next
    End Sub

    ''' <summary>
    ''' Copies the highlighted names and counts references whose name matches one exactly, e.g.
    ''' showing "(2) Blocks" and "(7) Inserts".
    ''' </summary>
    Private Sub BlkLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlkLst.SelectedIndexChanged
        If OidLst.Count > 0 Then
            Dim ObjCnt As Integer = 0
            Dim SelLst As New List(Of String)
            For Each Nam As String In BlkLst.SelectedItems
                SelLst.Add(Nam)
            Next
            Using Txs As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each AclOid As ObjectId In OidLst
                    Dim AclBlk As BlockReference = CType(AclOid.GetObject(OpenMode.ForRead), BlockReference)
                    If Not AclBlk.Name.StartsWith("*") Then
                        If SelLst.Contains(AclBlk.Name) Then
                            ObjCnt = ObjCnt + 1
                        End If
                    End If
                Next
                Txs.Commit()
            End Using
            CntLbl.Text = "Selected:" & vbNewLine & "(" & Format(SelLst.Count, "") & ") Blocks" & vbNewLine & "(" & ObjCnt.ToString & ") Inserts"
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview lets the Escape key reach the form's KeyDown handler from any control, and Accept
    ''' stays off until a selection fills the list.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then
            SetDark(CType(Me, Control), AppUseBlu)
        End If
        ObjRes.Text = ""
        Accept.Enabled = False
        Me.KeyPreview = True
        Cancel.Focus()
    End Sub

    Private Sub MainForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' If the form's rectangle is not wholly inside any screen's working area, it is centred on
        ' its parent.
        If Me.Visible Then ' Solves possibility to place in parent outside parent
            Dim bVisible As Boolean = False
            For Each scrn As Screen In Screen.AllScreens
                If scrn.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    bVisible = True
                    Exit For
                End If
            Next
            If Not bVisible Then
                Me.CenterToParent()
            End If
        End If
    End Sub

    Private Sub ObjSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjSel.Click
        Dim FltVal As New List(Of TypedValue)
        ' Filtering on DxfCode.Start "INSERT" limits the selection to block references, which the
        ' CType casts below rely on.
        FltVal.Add(New TypedValue(CInt(DxfCode.Start), "INSERT"))
        Dim Filter As New Autodesk.AutoCAD.EditorInput.SelectionFilter(FltVal.ToArray)
        Dim AclRes As Autodesk.AutoCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(Filter)
        If AclRes.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then
            ' On a cancelled prompt this branch is skipped, so OidLst and the list keep their
            ' previous contents.
            OidLst = New List(Of ObjectId)(AclRes.Value.GetObjectIds)
            BlkLst.Items.Clear()
            ObjRes.Text = "(" & OidLst.Count.ToString & ") Objects Selected"
            Using Txs As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each AclOid As ObjectId In OidLst
                    Dim AclBlk As BlockReference = CType(AclOid.GetObject(OpenMode.ForRead), BlockReference)
                    If Not AclBlk.Name.StartsWith("*") Then
                        ' Contains matches exact strings, so each name is listed once.
                        If Not BlkLst.Items.Contains(AclBlk.Name) Then
                            BlkLst.Items.Add(AclBlk.Name)
                        End If
                    End If
                Next
                Txs.Commit()
            End Using
        End If
        ' Runs even after a cancelled prompt, reselecting all items already listed.
        If BlkLst.Items.Count > 0 Then
            SelAll_Click(Nothing, Nothing)
            Accept.Enabled = True
        End If
    End Sub

    Private Sub OrdSrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdSrt.Click
        ' Turning Sorted on sorts the items once; turning it off again lets the move buttons place
        ' items without re-sorting.
        BlkLst.Sorted = True : BlkLst.Sorted = False
    End Sub

    Private Sub MovUpp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovUpp.Click
        ' Copies the item above to just after the selection, then removes the original above; e.g.
        ' with index 2 selected, item 1 is inserted at 3 and removed at 1, so the selected name
        ' moves to index 1.
        If BlkLst.SelectedIndex > 0 Then
            BlkLst.Items.Insert(BlkLst.SelectedIndex + 1, BlkLst.Items(BlkLst.SelectedIndex - 1))
            BlkLst.Items.RemoveAt(BlkLst.SelectedIndex - 1)
        End If
    End Sub

    Private Sub MovDwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovDwn.Click
        ' Requires a selection that is not the last item; the item below is copied in front of the
        ' selection, then the original is removed by an index relative to the selection.
        If BlkLst.SelectedIndex > -1 AndAlso BlkLst.SelectedIndex < BlkLst.Items.Count - 1 Then
            BlkLst.Items.Insert(BlkLst.SelectedIndex, BlkLst.Items(BlkLst.SelectedIndex + 1))
            BlkLst.Items.RemoveAt(BlkLst.SelectedIndex + 1)
        End If
    End Sub

    Private Sub SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelAll.Click
        For Itr As Integer = 0 To BlkLst.Items.Count - 1
            BlkLst.SetSelected(Itr, True)
        Next
    End Sub

    Private Sub SelNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelNon.Click
        For Itr As Integer = 0 To BlkLst.Items.Count - 1
            BlkLst.SetSelected(Itr, False)
        Next
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, "SecBlockCount")
    End Sub
End Class
