' A dialog that edits the link settings stored as extended data under the "ALVOVEX_BELSARO"
' application name on one selected block reference, whose id the shared AppPrcLst holds. Load
' reads the existing entries through XdataGet and LinkDataEval into the controls, and Accept
' writes the edited values back in one transaction. Accept then calls UpdateCollection. Every path
' that ends the edit without writing clears AppPrcLst.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices.Filters
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing

Public Class PriProperties

    Dim UseSty As String = ""

    ''' <summary>
    ''' Nothing is written unless the file named in FilAct exists. Otherwise a message is shown, the
    ''' list is cleared and the form stays open.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        If IO.File.Exists(FilAct.Text) Then
            Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Reopens for writing the object that Load read, so AppPrcLst must still hold that
                ' one id.
                Dim PrcObj As BlockReference = AppPrcLst.Item(0).GetObject(OpenMode.ForWrite)
                ' Index 0 names the application. Indexes 1 to 7 are strings in fixed positions: a
                ' fixed string, the stored link path, the lock flag, the link name, the file time
                ' of FilAct, the style name and the scale text.
                Dim DxfCod(7) As Short
                Dim DxfVal(7) As String
                DxfCod(0) = DxfCode.ExtendedDataRegAppName
                DxfVal(0) = "ALVOVEX_BELSARO"
                DxfCod(1) = DxfCode.ExtendedDataAsciiString
                DxfVal(1) = "6.00"
                DxfCod(2) = DxfCode.ExtendedDataAsciiString
                DxfVal(2) = FilLnk.Text
                DxfCod(3) = DxfCode.ExtendedDataAsciiString
                DxfVal(3) = LnkLok.Checked.ToInteger.ToString
                DxfCod(4) = DxfCode.ExtendedDataAsciiString
                DxfVal(4) = LnkNam.Text
                DxfCod(5) = DxfCode.ExtendedDataAsciiString
                DxfVal(5) = FileTime(FilAct.Text)
                DxfCod(6) = DxfCode.ExtendedDataAsciiString
                DxfVal(6) = StyLst.Text
                DxfCod(7) = DxfCode.ExtendedDataAsciiString
                DxfVal(7) = SclFac.Text
                XdataSet(PrcObj, DxfCod, DxfVal)
                ' Leaves the list holding only this object's id when UpdateCollection runs after
                ' the commit.
                AppPrcLst.Clear()
                AppPrcLst.Add(PrcObj.ObjectId)
                Trn.Commit()
            End Using

            UpdateCollection()

            Me.Close()
        Else
            MsgBox("Designated File Does Not Exist! ", 48, "BELSARO Error")
            AppPrcLst.Clear()
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        AppPrcLst.Clear()
        Me.Close()

    End Sub

    Private Sub FilSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilSel.Click

        Dim Fd As New OpenFileDialog
        Fd.Filter = "Excel Spreadsheet (*.xls*)|*.xls*"
        Fd.InitialDirectory = Path.GetDirectoryName(FilAct.Text)
        Fd.RestoreDirectory = True
        If Fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            FilAct.Text = Fd.FileName
            ' Called directly with Nothing arguments so that the link text is rebuilt for the new
            ' file under the current path mode.
            PthTypChanged(Nothing, Nothing)
        End If

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        ' Fields are filled only for exactly one selected object. Any other count opens the form
        ' with empty fields.
        If AppPrcLst.Count = 1 Then
            ' Eight slots, one for each item that Accept writes.
            Dim ValTyp() As Short = {0, 0, 0, 0, 0, 0, 0, 0}
            Dim ValDat() As Object = {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}

            ' Styles are listed before the data is read so that the stored style name can be
            ' matched against them.
            Dim Output As List(Of String) = FindStylesAll("XSF")
            For Each S As String In Output
                StyLst.Items.Add(Path.GetFileNameWithoutExtension(S))
            Next

            Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction
                If XdataGet(CType(AppPrcLst.Item(0).GetObject(OpenMode.ForRead), BlockReference), "ALVOVEX_BELSARO", ValTyp, ValDat) Then
                    Dim InfRet As LinkDataType = LinkDataEval(ValDat)
                    FilLnk.Text = InfRet.FilLnk
                    FilAct.Text = InfRet.FilAct
                    ' Changing either radio button raises PthTypChanged, which rebuilds FilLnk
                    ' from FilAct. The stored link text can therefore be replaced by the
                    ' recomputed one.
                    If IsRelativeName(FilLnk.Text) Then
                        PthRel.Checked = True
                    Else
                        PthAbs.Checked = True
                    End If
                    ' Only a numeric option changes the box. "0" clears it and any other number
                    ' checks it.
                    If IsNumeric(InfRet.LnkOpt) Then LnkLok.Checked = IIf(InfRet.LnkOpt = "0", False, True)
                    LnkNam.Text = InfRet.LnkNam
                    ' A stored style that is not in the list is ignored, and the list keeps its
                    ' current text.
                    If StyLst.Items.Contains(InfRet.StyNam) Then StyLst.Text = InfRet.StyNam
                    SclFac.Text = InfRet.SclFac
                    Cancel.Focus()
                Else
                    MsgBox("Selected object does not appear to be an BELSARO object. ", 48, "BELSARO Error")
                    Me.Close()
                End If
                Trn.Commit()
            End Using
        End If

        ' Lets Escape reach MainForm_KeyDown while a child control has focus.
        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then
            Dim OnScreen As Boolean = False
            For Each Scr As Screen In Screen.AllScreens
                ' The whole form must fit inside a single screen's working area. A form that
                ' straddles two monitors counts as off screen and is centered on its parent.
                If Scr.WorkingArea.Contains(New Drawing.Rectangle(Left, Top, Width, Height)) Then
                    OnScreen = True
                    Exit For
                End If
            Next
            If (Not OnScreen) Then CenterToParent()
        End If
    End Sub

    Private Sub PthTypChanged(sender As Object, e As EventArgs) Handles PthRel.CheckedChanged, PthAbs.CheckedChanged

        ' A relative link is attempted only when the drawing has a file name. If the computed path
        ' is not valid, the absolute FilAct path is used instead.
        If PthRel.Checked AndAlso Titled(ActEdt) Then
            Dim TmpVal As String = GetRelativePath(FullName(ActEdt), FilAct.Text)
            If IsValid(TmpVal) Then
                FilLnk.Text = TmpVal
            Else
                FilLnk.Text = FilAct.Text
            End If
        Else
            FilLnk.Text = FilAct.Text
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, "PriExistProp")

    End Sub

End Class
