<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecLayReportDia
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
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.UseBmp = New System.Windows.Forms.CheckBox()
        Me.SizCol = New System.Windows.Forms.CheckBox()
        Me.AddXrf = New System.Windows.Forms.CheckBox()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.ColFrm = New System.Windows.Forms.GroupBox()
        Me.ColLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.IncLwt = New System.Windows.Forms.CheckBox()
        Me.IncLtp = New System.Windows.Forms.CheckBox()
        Me.IncCol = New System.Windows.Forms.CheckBox()
        Me.IncLok = New System.Windows.Forms.CheckBox()
        Me.IncFrz = New System.Windows.Forms.CheckBox()
        Me.IncOnn = New System.Windows.Forms.CheckBox()
        Me.IncSta = New System.Windows.Forms.CheckBox()
        Me.IncTrn = New System.Windows.Forms.CheckBox()
        Me.IncPls = New System.Windows.Forms.CheckBox()
        Me.IncPlt = New System.Windows.Forms.CheckBox()
        Me.IncDes = New System.Windows.Forms.CheckBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.ColFrm.SuspendLayout()
        Me.ColLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = False
        Me.OptFrm.BackColor = System.Drawing.SystemColors.Control
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OptFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFrm.Location = New System.Drawing.Point(3, 3)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.OptFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptFrm.Size = New System.Drawing.Size(97, 76)
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 1
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Controls.Add(Me.UseBmp, 0, 2)
        Me.OptLyo.Controls.Add(Me.SizCol, 0, 0)
        Me.OptLyo.Controls.Add(Me.AddXrf, 0, 1)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(6, 19)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 3
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.Size = New System.Drawing.Size(85, 51)
        '
        'UseBmp
        '
        Me.UseBmp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UseBmp.AutoSize = True
        Me.UseBmp.BackColor = System.Drawing.SystemColors.Control
        Me.UseBmp.Cursor = System.Windows.Forms.Cursors.Default
        Me.UseBmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.UseBmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UseBmp.Location = New System.Drawing.Point(3, 34)
        Me.UseBmp.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.UseBmp.Name = "UseBmp"
        Me.UseBmp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UseBmp.Size = New System.Drawing.Size(79, 17)
        Me.UseBmp.Text = "Use Bitmaps"
        '
        'SizCol
        '
        Me.SizCol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SizCol.AutoSize = True
        Me.SizCol.BackColor = System.Drawing.SystemColors.Control
        Me.SizCol.Checked = True
        Me.SizCol.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SizCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.SizCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SizCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SizCol.Location = New System.Drawing.Point(3, 0)
        Me.SizCol.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SizCol.Name = "SizCol"
        Me.SizCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizCol.Size = New System.Drawing.Size(79, 17)
        Me.SizCol.Text = "Size Columns"
        '
        'AddXrf
        '
        Me.AddXrf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AddXrf.AutoSize = True
        Me.AddXrf.BackColor = System.Drawing.SystemColors.Control
        Me.AddXrf.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddXrf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddXrf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddXrf.Location = New System.Drawing.Point(3, 17)
        Me.AddXrf.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.AddXrf.Name = "AddXrf"
        Me.AddXrf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddXrf.Size = New System.Drawing.Size(79, 17)
        Me.AddXrf.Text = "Include Xrefs"
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.Accept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Accept.Location = New System.Drawing.Point(2, 3)
        Me.Accept.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Accept.Size = New System.Drawing.Size(48, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(54, 3)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(54, 24)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(112, 3)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShoHlp.Size = New System.Drawing.Size(48, 24)
        Me.ShoHlp.Text = "Help"
        '
        'ColFrm
        '
        Me.ColFrm.AutoSize = False
        Me.ColFrm.BackColor = System.Drawing.SystemColors.Control
        Me.ColFrm.Controls.Add(Me.ColLyo)
        Me.ColFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ColFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ColFrm.Location = New System.Drawing.Point(3, 85)
        Me.ColFrm.Name = "ColFrm"
        Me.ColFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.ColFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ColFrm.Size = New System.Drawing.Size(97, 234)
        Me.ColFrm.Text = "Columns"
        '
        'ColLyo
        '
        Me.ColLyo.AutoSize = True
        Me.ColLyo.ColumnCount = 1
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ColLyo.Controls.Add(Me.IncLwt, 0, 6)
        Me.ColLyo.Controls.Add(Me.IncLtp, 0, 5)
        Me.ColLyo.Controls.Add(Me.IncCol, 0, 4)
        Me.ColLyo.Controls.Add(Me.IncLok, 0, 3)
        Me.ColLyo.Controls.Add(Me.IncFrz, 0, 2)
        Me.ColLyo.Controls.Add(Me.IncOnn, 0, 1)
        Me.ColLyo.Controls.Add(Me.IncSta, 0, 0)
        Me.ColLyo.Controls.Add(Me.IncTrn, 0, 7)
        Me.ColLyo.Controls.Add(Me.IncPls, 0, 8)
        Me.ColLyo.Controls.Add(Me.IncPlt, 0, 9)
        Me.ColLyo.Controls.Add(Me.IncDes, 0, 10)
        Me.ColLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColLyo.Location = New System.Drawing.Point(6, 19)
        Me.ColLyo.Name = "ColLyo"
        Me.ColLyo.RowCount = 11
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ColLyo.Size = New System.Drawing.Size(85, 209)
        '
        'IncLwt
        '
        Me.IncLwt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncLwt.AutoSize = True
        Me.IncLwt.BackColor = System.Drawing.SystemColors.Control
        Me.IncLwt.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncLwt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncLwt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncLwt.Location = New System.Drawing.Point(3, 115)
        Me.IncLwt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncLwt.Name = "IncLwt"
        Me.IncLwt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncLwt.Size = New System.Drawing.Size(77, 17)
        Me.IncLwt.Text = "Lineweight"
        '
        'IncLtp
        '
        Me.IncLtp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncLtp.AutoSize = True
        Me.IncLtp.BackColor = System.Drawing.SystemColors.Control
        Me.IncLtp.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncLtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncLtp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncLtp.Location = New System.Drawing.Point(3, 96)
        Me.IncLtp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncLtp.Name = "IncLtp"
        Me.IncLtp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncLtp.Size = New System.Drawing.Size(66, 17)
        Me.IncLtp.Text = "Linetype"
        '
        'IncCol
        '
        Me.IncCol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncCol.AutoSize = True
        Me.IncCol.BackColor = System.Drawing.SystemColors.Control
        Me.IncCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncCol.Location = New System.Drawing.Point(3, 77)
        Me.IncCol.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncCol.Name = "IncCol"
        Me.IncCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncCol.Size = New System.Drawing.Size(50, 17)
        Me.IncCol.Text = "Color"
        '
        'IncLok
        '
        Me.IncLok.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncLok.AutoSize = True
        Me.IncLok.BackColor = System.Drawing.SystemColors.Control
        Me.IncLok.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncLok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncLok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncLok.Location = New System.Drawing.Point(3, 58)
        Me.IncLok.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncLok.Name = "IncLok"
        Me.IncLok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncLok.Size = New System.Drawing.Size(50, 17)
        Me.IncLok.Text = "Lock"
        '
        'IncFrz
        '
        Me.IncFrz.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncFrz.AutoSize = True
        Me.IncFrz.BackColor = System.Drawing.SystemColors.Control
        Me.IncFrz.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncFrz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncFrz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncFrz.Location = New System.Drawing.Point(3, 39)
        Me.IncFrz.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncFrz.Name = "IncFrz"
        Me.IncFrz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncFrz.Size = New System.Drawing.Size(58, 17)
        Me.IncFrz.Text = "Freeze"
        '
        'IncOnn
        '
        Me.IncOnn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncOnn.AutoSize = True
        Me.IncOnn.BackColor = System.Drawing.SystemColors.Control
        Me.IncOnn.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncOnn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncOnn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncOnn.Location = New System.Drawing.Point(3, 20)
        Me.IncOnn.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncOnn.Name = "IncOnn"
        Me.IncOnn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncOnn.Size = New System.Drawing.Size(40, 17)
        Me.IncOnn.Text = "On"
        '
        'IncSta
        '
        Me.IncSta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncSta.AutoSize = True
        Me.IncSta.BackColor = System.Drawing.SystemColors.Control
        Me.IncSta.Checked = True
        Me.IncSta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncSta.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncSta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncSta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncSta.Location = New System.Drawing.Point(3, 1)
        Me.IncSta.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncSta.Name = "IncSta"
        Me.IncSta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncSta.Size = New System.Drawing.Size(56, 17)
        Me.IncSta.Text = "Status"
        '
        'IncTrn
        '
        Me.IncTrn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncTrn.AutoSize = True
        Me.IncTrn.BackColor = System.Drawing.SystemColors.Control
        Me.IncTrn.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncTrn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncTrn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncTrn.Location = New System.Drawing.Point(3, 134)
        Me.IncTrn.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncTrn.Name = "IncTrn"
        Me.IncTrn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncTrn.Size = New System.Drawing.Size(79, 17)
        Me.IncTrn.Text = "Transparency"
        '
        'IncPls
        '
        Me.IncPls.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncPls.AutoSize = True
        Me.IncPls.BackColor = System.Drawing.SystemColors.Control
        Me.IncPls.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncPls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncPls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncPls.Location = New System.Drawing.Point(3, 153)
        Me.IncPls.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncPls.Name = "IncPls"
        Me.IncPls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncPls.Size = New System.Drawing.Size(67, 17)
        Me.IncPls.Text = "PlotStyle"
        '
        'IncPlt
        '
        Me.IncPlt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncPlt.AutoSize = True
        Me.IncPlt.BackColor = System.Drawing.SystemColors.Control
        Me.IncPlt.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncPlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncPlt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncPlt.Location = New System.Drawing.Point(3, 172)
        Me.IncPlt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncPlt.Name = "IncPlt"
        Me.IncPlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncPlt.Size = New System.Drawing.Size(44, 17)
        Me.IncPlt.Text = "Plot"
        '
        'IncDes
        '
        Me.IncDes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IncDes.AutoSize = True
        Me.IncDes.BackColor = System.Drawing.SystemColors.Control
        Me.IncDes.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncDes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncDes.Location = New System.Drawing.Point(3, 191)
        Me.IncDes.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IncDes.Name = "IncDes"
        Me.IncDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncDes.Size = New System.Drawing.Size(79, 17)
        Me.IncDes.Text = "Description"
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.ColFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(103, 156)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(3, 325)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(97, 30)
        '
        'SecLayReportDia
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(103, 156)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SecLayReportDia"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BELSARO Layer Report"
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.ColFrm.ResumeLayout(False)
        Me.ColFrm.PerformLayout()
        Me.ColLyo.ResumeLayout(False)
        Me.ColLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents OptFrm As System.Windows.Forms.GroupBox
    Public WithEvents SizCol As System.Windows.Forms.CheckBox
    Public WithEvents AddXrf As System.Windows.Forms.CheckBox
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents ColFrm As System.Windows.Forms.GroupBox
    Public WithEvents IncSta As System.Windows.Forms.CheckBox
    Friend WithEvents OptLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ColLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents IncOnn As System.Windows.Forms.CheckBox
    Public WithEvents IncPls As System.Windows.Forms.CheckBox
    Public WithEvents IncLwt As System.Windows.Forms.CheckBox
    Public WithEvents IncLtp As System.Windows.Forms.CheckBox
    Public WithEvents IncCol As System.Windows.Forms.CheckBox
    Public WithEvents IncLok As System.Windows.Forms.CheckBox
    Public WithEvents IncFrz As System.Windows.Forms.CheckBox
    Public WithEvents IncTrn As System.Windows.Forms.CheckBox
    Public WithEvents IncPlt As System.Windows.Forms.CheckBox
    Public WithEvents IncDes As System.Windows.Forms.CheckBox
    Public WithEvents UseBmp As System.Windows.Forms.CheckBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
End Class
