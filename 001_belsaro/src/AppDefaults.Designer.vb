<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppDefaults
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AnnUpd = New System.Windows.Forms.CheckBox()
        Me.DelTim = New System.Windows.Forms.TextBox()
        Me.PrpUpd = New System.Windows.Forms.CheckBox()
        Me.StaLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OthLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ClsSes = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.UpdOpn = New System.Windows.Forms.CheckBox()
        Me.UpdXrf = New System.Windows.Forms.CheckBox()
        Me.StaFrm = New System.Windows.Forms.GroupBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OthFrm = New System.Windows.Forms.GroupBox()
        Me.StaLyo.SuspendLayout()
        Me.OthLyo.SuspendLayout()
        Me.StaFrm.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.OthFrm.SuspendLayout()
        Me.SuspendLayout()
        '
        'AnnUpd
        '
        Me.AnnUpd.AutoSize = True
        Me.AnnUpd.BackColor = System.Drawing.SystemColors.Control
        Me.AnnUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.AnnUpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AnnUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AnnUpd.Location = New System.Drawing.Point(3, 2)
        Me.AnnUpd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AnnUpd.Name = "AnnUpd"
        Me.AnnUpd.Size = New System.Drawing.Size(204, 17)
        Me.AnnUpd.TabIndex = 0
        Me.AnnUpd.Text = "Update Linked Annotations on Drawing Open"
        Me.AnnUpd.UseVisualStyleBackColor = False
        '
        'DelTim
        '
        Me.DelTim.AcceptsReturn = True
        Me.DelTim.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DelTim.BackColor = System.Drawing.SystemColors.Window
        Me.DelTim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DelTim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DelTim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DelTim.Location = New System.Drawing.Point(120, 66)
        Me.DelTim.MaxLength = 0
        Me.DelTim.Name = "DelTim"
        Me.DelTim.Size = New System.Drawing.Size(87, 20)
        Me.DelTim.TabIndex = 2
        Me.DelTim.Text = "0"
        Me.DelTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrpUpd
        '
        Me.PrpUpd.AutoSize = True
        Me.PrpUpd.BackColor = System.Drawing.SystemColors.Control
        Me.PrpUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrpUpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PrpUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrpUpd.Location = New System.Drawing.Point(3, 23)
        Me.PrpUpd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PrpUpd.Name = "PrpUpd"
        Me.PrpUpd.Size = New System.Drawing.Size(204, 17)
        Me.PrpUpd.TabIndex = 1
        Me.PrpUpd.Text = "Update Spreadsheets with Linked Expressions"
        Me.PrpUpd.UseVisualStyleBackColor = False
        '
        'StaLyo
        '
        Me.StaLyo.AutoSize = True
        Me.StaLyo.ColumnCount = 1
        Me.StaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.StaLyo.Controls.Add(Me.AnnUpd, 0, 0)
        Me.StaLyo.Controls.Add(Me.PrpUpd, 0, 1)
        Me.StaLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StaLyo.Location = New System.Drawing.Point(3, 16)
        Me.StaLyo.Name = "StaLyo"
        Me.StaLyo.RowCount = 2
        Me.StaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.StaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.StaLyo.Size = New System.Drawing.Size(210, 42)
        Me.StaLyo.TabIndex = 0
        '
        'OthLyo
        '
        Me.OthLyo.AutoSize = True
        Me.OthLyo.ColumnCount = 3
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OthLyo.Controls.Add(Me.UpdOpn, 0, 0)
        Me.OthLyo.Controls.Add(Me.UpdXrf, 0, 1)
        Me.OthLyo.Controls.Add(Me.ClsSes, 0, 2)
        Me.OthLyo.Controls.Add(Me.Label21, 1, 3)
        Me.OthLyo.Controls.Add(Me.DelTim, 2, 3)
        Me.OthLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OthLyo.Location = New System.Drawing.Point(3, 16)
        Me.OthLyo.Name = "OthLyo"
        Me.OthLyo.RowCount = 5
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OthLyo.Size = New System.Drawing.Size(210, 89)
        Me.OthLyo.TabIndex = 0
        '
        'ClsSes
        '
        Me.ClsSes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ClsSes.AutoSize = True
        Me.ClsSes.BackColor = System.Drawing.SystemColors.Control
        Me.OthLyo.SetColumnSpan(Me.ClsSes, 3)
        Me.ClsSes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClsSes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ClsSes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClsSes.Location = New System.Drawing.Point(3, 44)
        Me.ClsSes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ClsSes.Name = "ClsSes"
        Me.ClsSes.Size = New System.Drawing.Size(199, 17)
        Me.ClsSes.TabIndex = 0
        Me.ClsSes.Text = "Close 'No Document' Excel Sessions"
        Me.ClsSes.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(23, 69)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Save Delay (Min):"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UpdOpn
        '
        Me.UpdOpn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UpdOpn.AutoSize = True
        Me.UpdOpn.BackColor = System.Drawing.SystemColors.Control
        Me.UpdOpn.Checked = True
        Me.UpdOpn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OthLyo.SetColumnSpan(Me.UpdOpn, 3)
        Me.UpdOpn.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpdOpn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.UpdOpn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdOpn.Location = New System.Drawing.Point(3, 2)
        Me.UpdOpn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UpdOpn.Name = "UpdOpn"
        Me.UpdOpn.Size = New System.Drawing.Size(186, 17)
        Me.UpdOpn.TabIndex = 4
        Me.UpdOpn.Text = "Update Objects on Drawing Open"
        Me.UpdOpn.UseVisualStyleBackColor = False
        '
        'UpdXrf
        '
        Me.UpdXrf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UpdXrf.AutoSize = True
        Me.UpdXrf.BackColor = System.Drawing.SystemColors.Control
        Me.OthLyo.SetColumnSpan(Me.UpdXrf, 3)
        Me.UpdXrf.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpdXrf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.UpdXrf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdXrf.Location = New System.Drawing.Point(3, 23)
        Me.UpdXrf.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UpdXrf.Name = "UpdXrf"
        Me.UpdXrf.Size = New System.Drawing.Size(169, 17)
        Me.UpdXrf.TabIndex = 6
        Me.UpdXrf.Text = "Update Xrefs Containing Links"
        Me.UpdXrf.UseVisualStyleBackColor = False
        '
        'StaFrm
        '
        Me.StaFrm.AutoSize = False
        Me.StaFrm.BackColor = System.Drawing.SystemColors.Control
        Me.StaFrm.Controls.Add(Me.StaLyo)
        Me.StaFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StaFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StaFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StaFrm.Location = New System.Drawing.Point(3, 3)
        Me.StaFrm.Name = "StaFrm"
        Me.StaFrm.Size = New System.Drawing.Size(216, 61)
        Me.StaFrm.TabIndex = 0
        Me.StaFrm.TabStop = False
        Me.StaFrm.Text = "Startup Options"
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.StaFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.OthFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(222, 83)
        Me.FrmLyo.TabIndex = 0
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnLyo.AutoSize = False
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(22, 184)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(177, 31)
        Me.BtnLyo.TabIndex = 1
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Accept.Location = New System.Drawing.Point(3, 2)
        Me.Accept.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(53, 27)
        Me.Accept.TabIndex = 0
        Me.Accept.Text = "OK"
        Me.Accept.UseVisualStyleBackColor = False
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(121, 2)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(53, 27)
        Me.ShoHlp.TabIndex = 1
        Me.ShoHlp.Text = "Help ..."
        Me.ShoHlp.UseVisualStyleBackColor = False
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(62, 2)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(53, 27)
        Me.Cancel.TabIndex = 2
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OthFrm
        '
        Me.OthFrm.AutoSize = False
        Me.OthFrm.Controls.Add(Me.OthLyo)
        Me.OthFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OthFrm.Location = New System.Drawing.Point(3, 70)
        Me.OthFrm.Name = "OthFrm"
        Me.OthFrm.Size = New System.Drawing.Size(216, 108)
        Me.OthFrm.TabIndex = 2
        Me.OthFrm.TabStop = False
        Me.OthFrm.Text = "Other Parameters"
        '
        'AppDefaults
        '
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(228, 89)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AppDefaults"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "System Settings"
        Me.StaLyo.ResumeLayout(False)
        Me.StaLyo.PerformLayout()
        Me.OthLyo.ResumeLayout(False)
        Me.OthLyo.PerformLayout()
        Me.StaFrm.ResumeLayout(False)
        Me.StaFrm.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.OthFrm.ResumeLayout(False)
        Me.OthFrm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents AnnUpd As System.Windows.Forms.CheckBox
    Public WithEvents DelTim As System.Windows.Forms.TextBox
    Public WithEvents PrpUpd As System.Windows.Forms.CheckBox
    Friend WithEvents StaLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OthLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents UpdOpn As System.Windows.Forms.CheckBox
    Public WithEvents UpdXrf As System.Windows.Forms.CheckBox
    Public WithEvents StaFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents OthFrm As System.Windows.Forms.GroupBox
    Public WithEvents ClsSes As System.Windows.Forms.CheckBox
End Class
