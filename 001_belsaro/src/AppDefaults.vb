''' <summary>
''' A settings dialog that reads six default options from the registry under BELSARO and the
''' Defaults section when it loads, lets the user change them, and writes them back only when Accept
''' is clicked. Cancel and Escape close it without saving. It follows the active editor's dark theme
''' and re-centers itself on its parent if it is not fully visible on any screen.
''' </summary>
Public Class AppDefaults

    ''' <summary>
    ''' Load and Accept both use this section name, so they read and write the same values.
    ''' </summary>
    Private ObjKey As String = "Defaults"

    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click

        GenRegistry.RegPutValue("BELSARO", ObjKey, "UpdOpn", UpdOpn.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "UpdXrf", UpdXrf.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "AnnUpd", AnnUpd.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "PrpUpd", PrpUpd.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "ClsSes", ClsSes.Checked)
        ' The delay is stored as the raw text of the box, exactly as typed.
        GenRegistry.RegPutValue("BELSARO", ObjKey, "DelTim", DelTim.Text)

        Me.Close()

    End Sub
    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub
    Private Sub MainForm_KeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub
    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' The last argument of each call is the default passed to RegGetValue.
        UpdOpn.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "UpdOpn", True)
        UpdXrf.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "UpdXrf", False)
        AnnUpd.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "AnnUpd", True)
        PrpUpd.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "PrpUpd", True)
        ClsSes.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "ClsSes", False)
        DelTim.Text = GenRegistry.RegGetValue("BELSARO", ObjKey, "DelTim", "0")
        DelTim.Size = New Size(60, 21)

        ' KeyPreview lets the form's KeyDown handler see Escape even when a child control has
        ' focus.
        Me.KeyPreview = True

    End Sub
    Private Sub MainForm_VisibleChanged(sender As Object, e As System.EventArgs) Handles MyBase.VisibleChanged

        If Me.Visible Then

            Dim b As Boolean = False
            For Each sc In Screen.AllScreens
                ' Contains is true only if the whole form lies inside one screen's working area,
                ' so a form spanning two monitors is also re-centered.
                If sc.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    b = True
                    Exit For
                End If
            Next
            If b = False Then Me.CenterToParent()
        End If

    End Sub
    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, "AppDefaults")

    End Sub

End Class
