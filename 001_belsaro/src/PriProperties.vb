' A dialog that edits the link settings kept as extended data on a single block reference held in
' AppPrcLst. Load fills the style list, reads the block's "DSTP_BELSARO" record through
' LinkDataEval and copies its fields into the controls. Accept writes the controls back in the
' same slot order, leaves AppPrcLst holding only that block's id, commits, then calls
' UpdateCollection and closes. Cancel just empties AppPrcLst. PthTypChanged keeps FilLnk derived
' from FilAct whenever the file or the path option changes.
Imports Autodesk.AutoCAD.DatabaseServices
Imports belsaro.AppSupport
Public Class PriProperties
    Dim UseSty As String = ""
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click
        ' When FilAct names a missing file, only a warning is shown and the block's record is left
        ' untouched.
        If System.IO.File.Exists(FilAct.Text) Then
            ' The stored path follows the file typed last.
            PthTypChanged(sender, e)
            Dim DocDBs As Database
            DocDBs = ActDbs()
            Using Trn As Transaction = DocDBs.TransactionManager.StartTransaction
                Dim ValLst() As String
                Dim TypCod() As Short
                Dim BlkObj As BlockReference
                ' AppPrcLst must hold at least one id, and its first entry must be a block
                ' reference, or this cast throws.
                BlkObj = CType(AppPrcLst(0).GetObject(OpenMode.ForWrite), BlockReference)
                ' The record has eight slots: the application name, then seven strings whose
                ' positions are fixed. The Load handler reads the same record back under
                ' "DSTP_BELSARO".
                ReDim TypCod(7)
                ReDim ValLst(7)
                TypCod(0) = DxfCode.ExtendedDataRegAppName
                ValLst(0) = "DSTP_BELSARO"
                TypCod(1) = DxfCode.ExtendedDataAsciiString
                ValLst(1) = "6.00"
                TypCod(2) = DxfCode.ExtendedDataAsciiString
                ValLst(2) = FilLnk.Text
                TypCod(3) = DxfCode.ExtendedDataAsciiString
                ' The checkbox is stored as text; Load treats "0" as unchecked and any other
                ' numeric text as checked.
                ValLst(3) = ToInteger(LnkLok.Checked).ToString
                TypCod(4) = DxfCode.ExtendedDataAsciiString
                ValLst(4) = LnkNam.Text
                TypCod(5) = DxfCode.ExtendedDataAsciiString
                ' The active file's FileTime value at the moment of acceptance, stored as text.
                ValLst(5) = CStr(FileTime(FilAct.Text))
                TypCod(6) = DxfCode.ExtendedDataAsciiString
                ValLst(6) = StyLst.Text
                TypCod(7) = DxfCode.ExtendedDataAsciiString
                ValLst(7) = SclFac.Text
                BlkObj.XdataSet(TypCod, ValLst)
                ' The list is left holding exactly this block's id, which is still the case when
                ' UpdateCollection runs after the commit.
                AppPrcLst.Clear()
                AppPrcLst.Add(BlkObj.ObjectId)
                Trn.Commit()
            End Using
            UpdateCollection()
            Close()
        Else
            MsgBox("Designated File Does Not Exist! ", MsgBoxStyle.Exclamation, "BELSARO Error")
        End If
    End Sub
    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        ' Unlike Accept, which leaves one id behind, Cancel leaves the shared list empty.
        AppPrcLst.Clear()
        Close()
    End Sub
    Private Sub FilSel_Click(sender As System.Object, e As System.EventArgs) Handles FilSel.Click
        Dim OpnFil As OpenFileDialog = New OpenFileDialog()
        With OpnFil
            .Filter = "Excel Spreadsheet (*.xls*)|*.xls*"
            ' The dialog opens in the folder of the file currently shown.
            .InitialDirectory = System.IO.Path.GetDirectoryName(FilAct.Text)
            .RestoreDirectory = True
            If (.ShowDialog() = DialogResult.OK) Then
                FilAct.Text = .FileName()
                ' FilLnk is recomputed for the newly chosen file; the sender and event arguments
                ' are not used by PthTypChanged.
                PthTypChanged(Nothing, Nothing)
            End If
        End With
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Call Close()
    End Sub
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then
            Call SetDark(Me, AppUseBlu)
        End If
        ' With more than one selected object the form also opens with its controls unfilled.
        If AppPrcLst.Count = 1 Then 'If count is 0 then something is wrong!
            Dim TypCod(7) As Short
            Dim ValLst(7) As Object
            For Each Itm As String In FindStylesAll("XSF")
                StyLst.Items.Add(System.IO.Path.GetFileNameWithoutExtension(Itm))
            Next
            Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction
                ' A false result means the block has no record under this application name, so the
                ' form warns and closes.
                If CType(AppPrcLst(0).GetObject(OpenMode.ForRead), BlockReference).XdataGet("DSTP_BELSARO", TypCod, ValLst) Then
                    With LinkDataEval(ValLst)
                        FilLnk.Text = .FilLnk
                        FilAct.Text = .FilAct
                        ' FilAct is filled first because checking either option raises
                        ' PthTypChanged, which can overwrite the loaded FilLnk with a path derived
                        ' from FilAct.
                        If IsRelativeName(FilLnk.Text) Then
                            PthRel.Checked = True
                        Else
                            PthAbs.Checked = True
                        End If
                        ' Non-numeric stored text leaves the checkbox in its designer state.
                        If IsNumeric(.LnkOpt) Then
                            LnkLok.Checked = CBool(IIf(.LnkOpt = "0", False, True))
                        End If
                        LnkNam.Text = .LnkNam
                        If StyLst.Items.Contains(.StyNam) Then StyLst.Text = .StyNam
                        SclFac.Text = .SclFac
                        Cancel.Focus()
                    End With
                Else
                    MsgBox("Selected object does not appear to be an BELSARO object. ", MsgBoxStyle.Exclamation, "BELSARO Error") : Call Me.Close()
                End If
                Trn.Commit()
            End Using
        End If
        ' Lets the KeyDown handler see Escape even when a child control has focus.
        Me.KeyPreview = True
    End Sub
    Private Sub MainForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        'If the Form is visible ...
        If Me.Visible Then
            'Assume the form is not on any screen
            Dim IsOnAScreen As Boolean = False
            'Loop through all screens and see if the form is on one
            For Each Display As Screen In Screen.AllScreens
                ' The whole form must lie inside one working area; a form that is only partly
                ' visible still counts as off-screen.
                If Display.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    'If it is found on a screen then exit
                    IsOnAScreen = True
                    Exit For
                End If
            Next
            'If the form was not found on a screen, then center it
            'to its parent form
            If IsOnAScreen = False Then Me.CenterToParent()
        End If
    End Sub
    Private Sub PthTypChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PthAbs.CheckedChanged, PthRel.CheckedChanged
        ' A relative path is only possible once the drawing has a file name; otherwise the
        ' absolute path is copied.
        If PthRel.Checked = True AndAlso Titled(ActEdt()) = True Then
            Dim Rel As String = GetRelativePath(FullName(ActEdt), FilAct.Text)
            If IsValid(Rel) Then 'Could be a different Drive!
                FilLnk.Text = Rel
            Else
                ' If the relative result is rejected, the absolute path is used instead.
                FilLnk.Text = FilAct.Text
            End If
        Else
            FilLnk.Text = FilAct.Text
        End If
    End Sub
    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, "PriExistProp")
    End Sub
End Class
