' Edits six program defaults kept in the registry under "BELSARO". Load reads each value into its
' control, falling back to a built-in default when the value is absent. Accept writes them all
' back, while Cancel and Escape close without saving. On becoming visible, the form is moved back
' to its parent if it is not wholly on a screen.
Imports Microsoft.Win32
Imports System.Windows.Forms
Public Class AppDefaults

    ''' <summary>
    ''' The subkey is shared by Load and Accept, so both always address the same values.
    ''' </summary>
    Private ObjKey As String = "Defaults"
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        ' The value names must match those read in Load. DelTim is stored as typed text, with no
        ' check here.
        GenRegistry.RegPutValue("BELSARO", ObjKey, "UpdOpn", UpdOpn.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "UpdXrf", UpdXrf.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "AnnUpd", AnnUpd.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "PrpUpd", PrpUpd.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "ClsSes", ClsSes.Checked)
        GenRegistry.RegPutValue("BELSARO", ObjKey, "DelTim", DelTim.Text)

        Me.Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' This only fires because Load sets KeyPreview, letting the form see Escape before the
        ' focused control does.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        UpdOpn.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "UpdOpn", True)
        UpdXrf.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "UpdXrf", False)
        AnnUpd.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "AnnUpd", True)
        PrpUpd.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "PrpUpd", True)
        ClsSes.Checked = GenRegistry.RegGetValue("BELSARO", ObjKey, "ClsSes", False)
        DelTim.Text = GenRegistry.RegGetValue("BELSARO", ObjKey, "DelTim", "0")
        DelTim.Size = New System.Drawing.Size(60, 21)
        Me.KeyPreview = True

    End Sub
    Private Sub MainForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Dim OnDeck As Boolean = False
            For Each screen As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
                ' The whole form must fit inside one screen's working area. A form straddling two
                ' monitors therefore counts as off-screen and is re-centred.
                If screen.WorkingArea.Contains(New System.Drawing.Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    OnDeck = True
                    Exit For
                End If
            Next
            If OnDeck = False Then
                Me.CenterToParent()
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' The topic key is this form's name.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, "AppDefaults")
    End Sub
End Class
