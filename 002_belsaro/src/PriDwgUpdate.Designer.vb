<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PriDwgUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.StaStp = New Button()
        Me.UpdRes = New Button()
        Me.AddFil = New Button()
        Me.ShoHlp = New Button()
        Me.FilFrm = New GroupBox()
        Me.FilLyo = New TableLayoutPanel()
        Me.IncSub = New CheckBox()
        Me.AddFol = New Button()
        Me.SrcLst = New ListBox()
        Me.AddClr = New Button()
        Me.AddLst = New Button()
        Me.SavLst = New Button()
        Me.ProLbl = New Label()
        Me.ComLbl = New Label()
        Me.PrcFrm = New GroupBox()
        Me.PrcLyo = New TableLayoutPanel()
        Me.ProBar = New ProgressBar()
        Me.ResFrm = New GroupBox()
        Me.ResLyo = New TableLayoutPanel()
        Me.CpyClp = New Button()
        Me.FrmLyo = New TableLayoutPanel()
        Me.ResGrd = New DataGridView()
        Me.ResPan = New Panel()
        Me.ResTog = New DataGridViewCheckBoxColumn()
        Me.ResDwg = New DataGridViewTextBoxColumn()
        Me.ResDes = New DataGridViewTextBoxColumn()
        Me.FilFrm.SuspendLayout()
        Me.FilLyo.SuspendLayout()
        Me.PrcFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.ResLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ResPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'StaStp
        '
        Me.StaStp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.StaStp.AutoSize = True
        Me.StaStp.BackColor = SystemColors.Control
        Me.StaStp.Cursor = Cursors.Default
        Me.StaStp.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.StaStp.ForeColor = SystemColors.ControlText
        Me.StaStp.Location = New Point(305, 3)
        Me.StaStp.Name = "StaStp"
        Me.StaStp.Size = New Size(76, 23)
        Me.StaStp.TabIndex = 1
        Me.StaStp.Text = "&Start Search"
        Me.StaStp.UseVisualStyleBackColor = False
        '
        'UpdRes
        '
        Me.UpdRes.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.UpdRes.AutoSize = True
        Me.UpdRes.BackColor = SystemColors.Control
        Me.UpdRes.Cursor = Cursors.Default
        Me.UpdRes.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.UpdRes.ForeColor = SystemColors.ControlText
        Me.UpdRes.Location = New Point(326, 3)
        Me.UpdRes.Name = "UpdRes"
        Me.UpdRes.Size = New Size(100, 23)
        Me.UpdRes.TabIndex = 0
        Me.UpdRes.Text = "Process Selected"
        Me.UpdRes.UseVisualStyleBackColor = False
        '
        'AddFil
        '
        Me.AddFil.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.AddFil.AutoSize = True
        Me.AddFil.BackColor = SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.AddFil, 2)
        Me.AddFil.Cursor = Cursors.Default
        Me.AddFil.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.AddFil.ForeColor = SystemColors.ControlText
        Me.AddFil.Location = New Point(304, 56)
        Me.AddFil.Margin = New Padding(3, 2, 3, 2)
        Me.AddFil.Name = "AddFil"
        Me.AddFil.Size = New Size(122, 23)
        Me.AddFil.TabIndex = 2
        Me.AddFil.Text = "Add &Files ..."
        Me.AddFil.UseVisualStyleBackColor = False
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.BackColor = SystemColors.Control
        Me.ShoHlp.Cursor = Cursors.Default
        Me.ShoHlp.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = SystemColors.ControlText
        Me.ShoHlp.Location = New Point(387, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New Size(39, 23)
        Me.ShoHlp.TabIndex = 0
        Me.ShoHlp.Text = "&Help"
        Me.ShoHlp.UseVisualStyleBackColor = False
        '
        'FilFrm
        '
        Me.FilFrm.AutoSize = True
        Me.FilFrm.BackColor = SystemColors.Control
        Me.FilFrm.Controls.Add(Me.FilLyo)
        Me.FilFrm.Dock = DockStyle.Fill
        Me.FilFrm.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.FilFrm.ForeColor = SystemColors.ControlText
        Me.FilFrm.Location = New Point(3, 3)
        Me.FilFrm.Name = "FilFrm"
        Me.FilFrm.Size = New Size(435, 164)
        Me.FilFrm.TabIndex = 1
        Me.FilFrm.TabStop = False
        Me.FilFrm.Text = "Process List"
        '
        'FilLyo
        '
        Me.FilLyo.AutoSize = True
        Me.FilLyo.ColumnCount = 3
        Me.FilLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.FilLyo.ColumnStyles.Add(New ColumnStyle())
        Me.FilLyo.ColumnStyles.Add(New ColumnStyle())
        Me.FilLyo.Controls.Add(Me.IncSub, 1, 4)
        Me.FilLyo.Controls.Add(Me.AddFol, 1, 3)
        Me.FilLyo.Controls.Add(Me.AddFil, 1, 2)
        Me.FilLyo.Controls.Add(Me.SrcLst, 0, 0)
        Me.FilLyo.Controls.Add(Me.AddClr, 1, 0)
        Me.FilLyo.Controls.Add(Me.AddLst, 1, 1)
        Me.FilLyo.Controls.Add(Me.SavLst, 2, 1)
        Me.FilLyo.Dock = DockStyle.Fill
        Me.FilLyo.Location = New Point(3, 16)
        Me.FilLyo.Name = "FilLyo"
        Me.FilLyo.RowCount = 6
        Me.FilLyo.RowStyles.Add(New RowStyle())
        Me.FilLyo.RowStyles.Add(New RowStyle())
        Me.FilLyo.RowStyles.Add(New RowStyle())
        Me.FilLyo.RowStyles.Add(New RowStyle())
        Me.FilLyo.RowStyles.Add(New RowStyle())
        Me.FilLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.FilLyo.Size = New Size(429, 145)
        Me.FilLyo.TabIndex = 0
        '
        'IncSub
        '
        Me.IncSub.AutoSize = True
        Me.IncSub.BackColor = SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.IncSub, 2)
        Me.IncSub.Cursor = Cursors.Default
        Me.IncSub.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.IncSub.ForeColor = SystemColors.ControlText
        Me.IncSub.Location = New Point(304, 110)
        Me.IncSub.Margin = New Padding(3, 2, 3, 2)
        Me.IncSub.Name = "IncSub"
        Me.IncSub.Size = New Size(113, 17)
        Me.IncSub.TabIndex = 0
        Me.IncSub.Text = "Search S&ubfolders"
        Me.IncSub.UseVisualStyleBackColor = False
        '
        'AddFol
        '
        Me.AddFol.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.AddFol.AutoSize = True
        Me.AddFol.BackColor = SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.AddFol, 2)
        Me.AddFol.Cursor = Cursors.Default
        Me.AddFol.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.AddFol.ForeColor = SystemColors.ControlText
        Me.AddFol.Location = New Point(304, 83)
        Me.AddFol.Margin = New Padding(3, 2, 3, 2)
        Me.AddFol.Name = "AddFol"
        Me.AddFol.Size = New Size(122, 23)
        Me.AddFol.TabIndex = 1
        Me.AddFol.Text = "Add F&older ..."
        Me.AddFol.UseVisualStyleBackColor = False
        '
        'SrcLst
        '
        Me.SrcLst.BackColor = SystemColors.Window
        Me.SrcLst.Cursor = Cursors.Default
        Me.SrcLst.Dock = DockStyle.Fill
        Me.SrcLst.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.SrcLst.ForeColor = SystemColors.WindowText
        Me.SrcLst.Location = New Point(3, 3)
        Me.SrcLst.Name = "SrcLst"
        Me.FilLyo.SetRowSpan(Me.SrcLst, 5)
        Me.SrcLst.Size = New Size(295, 139)
        Me.SrcLst.Sorted = True
        Me.SrcLst.TabIndex = 3
        '
        'AddClr
        '
        Me.AddClr.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.AddClr.AutoSize = True
        Me.AddClr.BackColor = SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.AddClr, 2)
        Me.AddClr.Cursor = Cursors.Default
        Me.AddClr.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.AddClr.ForeColor = SystemColors.ControlText
        Me.AddClr.Location = New Point(304, 2)
        Me.AddClr.Margin = New Padding(3, 2, 3, 2)
        Me.AddClr.Name = "AddClr"
        Me.AddClr.Size = New Size(122, 23)
        Me.AddClr.TabIndex = 4
        Me.AddClr.Text = "&Clear"
        Me.AddClr.UseVisualStyleBackColor = False
        '
        'AddLst
        '
        Me.AddLst.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.AddLst.AutoSize = True
        Me.AddLst.BackColor = SystemColors.Control
        Me.AddLst.Cursor = Cursors.Default
        Me.AddLst.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.AddLst.ForeColor = SystemColors.ControlText
        Me.AddLst.Location = New Point(304, 29)
        Me.AddLst.Margin = New Padding(3, 2, 3, 2)
        Me.AddLst.Name = "AddLst"
        Me.AddLst.Size = New Size(55, 23)
        Me.AddLst.TabIndex = 5
        Me.AddLst.Text = "Add &List"
        Me.AddLst.UseVisualStyleBackColor = False
        '
        'SavLst
        '
        Me.SavLst.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.SavLst.AutoSize = True
        Me.SavLst.BackColor = SystemColors.Control
        Me.SavLst.Cursor = Cursors.Default
        Me.SavLst.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.SavLst.ForeColor = SystemColors.ControlText
        Me.SavLst.Location = New Point(365, 29)
        Me.SavLst.Margin = New Padding(3, 2, 3, 2)
        Me.SavLst.Name = "SavLst"
        Me.SavLst.Size = New Size(61, 23)
        Me.SavLst.TabIndex = 6
        Me.SavLst.Text = "&Save List"
        Me.SavLst.UseVisualStyleBackColor = False
        '
        'ProLbl
        '
        Me.ProLbl.Anchor = AnchorStyles.Right
        Me.ProLbl.AutoSize = True
        Me.ProLbl.BackColor = SystemColors.Control
        Me.ProLbl.Cursor = Cursors.Default
        Me.ProLbl.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.ProLbl.ForeColor = SystemColors.ControlText
        Me.ProLbl.Location = New Point(3, 8)
        Me.ProLbl.Name = "ProLbl"
        Me.ProLbl.Size = New Size(21, 13)
        Me.ProLbl.TabIndex = 3
        Me.ProLbl.Text = "0%"
        Me.ProLbl.TextAlign = ContentAlignment.TopRight
        '
        'ComLbl
        '
        Me.ComLbl.Anchor = AnchorStyles.Left
        Me.ComLbl.AutoSize = True
        Me.ComLbl.BackColor = SystemColors.Control
        Me.ComLbl.Cursor = Cursors.Default
        Me.ComLbl.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.ComLbl.ForeColor = SystemColors.ControlText
        Me.ComLbl.Location = New Point(248, 8)
        Me.ComLbl.Name = "ComLbl"
        Me.ComLbl.Size = New Size(51, 13)
        Me.ComLbl.TabIndex = 4
        Me.ComLbl.Text = "Complete"
        '
        'PrcFrm
        '
        Me.PrcFrm.AutoSize = True
        Me.PrcFrm.BackColor = SystemColors.Control
        Me.PrcFrm.Controls.Add(Me.PrcLyo)
        Me.PrcFrm.Dock = DockStyle.Fill
        Me.PrcFrm.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.PrcFrm.ForeColor = SystemColors.ControlText
        Me.PrcFrm.Location = New Point(3, 173)
        Me.PrcFrm.Name = "PrcFrm"
        Me.PrcFrm.Size = New Size(435, 48)
        Me.PrcFrm.TabIndex = 2
        Me.PrcFrm.TabStop = False
        Me.PrcFrm.Text = "Processing"
        '
        'PrcLyo
        '
        Me.PrcLyo.AutoSize = True
        Me.PrcLyo.ColumnCount = 5
        Me.PrcLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.PrcLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New ColumnStyle())
        Me.PrcLyo.Controls.Add(Me.ShoHlp, 4, 0)
        Me.PrcLyo.Controls.Add(Me.StaStp, 3, 0)
        Me.PrcLyo.Controls.Add(Me.ProBar, 1, 0)
        Me.PrcLyo.Controls.Add(Me.ProLbl, 0, 0)
        Me.PrcLyo.Controls.Add(Me.ComLbl, 2, 0)
        Me.PrcLyo.Dock = DockStyle.Fill
        Me.PrcLyo.Location = New Point(3, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 1
        Me.PrcLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.PrcLyo.Size = New Size(429, 29)
        Me.PrcLyo.TabIndex = 0
        '
        'ProBar
        '
        Me.ProBar.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.ProBar.Location = New Point(30, 8)
        Me.ProBar.Name = "ProBar"
        Me.ProBar.Size = New Size(212, 12)
        Me.ProBar.TabIndex = 2
        '
        'ResFrm
        '
        Me.ResFrm.AutoSize = True
        Me.ResFrm.BackColor = SystemColors.Control
        Me.ResFrm.Controls.Add(Me.ResLyo)
        Me.ResFrm.Dock = DockStyle.Fill
        Me.ResFrm.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.ResFrm.ForeColor = SystemColors.ControlText
        Me.ResFrm.Location = New Point(3, 227)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Size = New Size(435, 158)
        Me.ResFrm.TabIndex = 0
        Me.ResFrm.TabStop = False
        Me.ResFrm.Text = "Results List"
        '
        'ResLyo
        '
        Me.ResLyo.ColumnCount = 2
        Me.ResLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.ResLyo.ColumnStyles.Add(New ColumnStyle())
        Me.ResLyo.Controls.Add(Me.UpdRes, 1, 0)
        Me.ResLyo.Controls.Add(Me.CpyClp, 1, 1)
        Me.ResLyo.Controls.Add(Me.ResPan, 0, 0)
        Me.ResLyo.Dock = DockStyle.Fill
        Me.ResLyo.Location = New Point(3, 16)
        Me.ResLyo.Name = "ResLyo"
        Me.ResLyo.RowCount = 3
        Me.ResLyo.RowStyles.Add(New RowStyle())
        Me.ResLyo.RowStyles.Add(New RowStyle())
        Me.ResLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.ResLyo.Size = New Size(429, 139)
        Me.ResLyo.TabIndex = 0
        '
        'CpyClp
        '
        Me.CpyClp.Anchor = CType((AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        Me.CpyClp.AutoSize = True
        Me.CpyClp.BackColor = SystemColors.Control
        Me.CpyClp.Cursor = Cursors.Default
        Me.CpyClp.Font = New Font("Microsoft Sans Serif", 8.25!)
        Me.CpyClp.ForeColor = SystemColors.ControlText
        Me.CpyClp.Location = New Point(326, 32)
        Me.CpyClp.Name = "CpyClp"
        Me.CpyClp.Size = New Size(100, 23)
        Me.CpyClp.TabIndex = 2
        Me.CpyClp.Text = "Copy to Clipboard"
        Me.CpyClp.UseVisualStyleBackColor = False
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.FilFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 1)
        Me.FrmLyo.Dock = DockStyle.Fill
        Me.FrmLyo.Location = New Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle())
        Me.FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New Size(441, 388)
        Me.FrmLyo.TabIndex = 0
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Me.ResGrd.BorderStyle = BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.[True]
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ResGrd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Columns.AddRange(New DataGridViewColumn() {Me.ResTog, Me.ResDwg, Me.ResDes})
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.[True]
        Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle2
        Me.ResGrd.Dock = DockStyle.Fill
        Me.ResGrd.Location = New Point(0, 0)
        Me.ResGrd.Margin = New Padding(0)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowHeadersWidth = 21
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New Size(317, 133)
        Me.ResGrd.TabIndex = 3
        '
        'ResPan
        '
        Me.ResPan.Controls.Add(Me.ResGrd)
        Me.ResPan.Dock = DockStyle.Fill
        Me.ResPan.Location = New Point(3, 3)
        Me.ResPan.Name = "ResPan"
        Me.ResLyo.SetRowSpan(Me.ResPan, 3)
        Me.ResPan.Size = New Size(317, 133)
        Me.ResPan.TabIndex = 4
        '
        'ResTog
        '
        Me.ResTog.HeaderText = "*"
        Me.ResTog.Name = "ResTog"
        Me.ResTog.Width = 24
        '
        'ResDwg
        '
        Me.ResDwg.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.ResDwg.HeaderText = "Drawing"
        Me.ResDwg.Name = "ResDwg"
        Me.ResDwg.ReadOnly = True
        Me.ResDwg.Width = 71
        '
        'ResDes
        '
        Me.ResDes.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.ResDes.HeaderText = "Results"
        Me.ResDes.Name = "ResDes"
        Me.ResDes.ReadOnly = True
        '
        'PriDwgUpdate
        '
        Me.ClientSize = New Size(447, 394)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(455, 425)
        Me.Name = "PriDwgUpdate"
        Me.Padding = New Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "BELSARO Drawing Update"
        Me.FilFrm.ResumeLayout(False)
        Me.FilFrm.PerformLayout()
        Me.FilLyo.ResumeLayout(False)
        Me.FilLyo.PerformLayout()
        Me.PrcFrm.ResumeLayout(False)
        Me.PrcFrm.PerformLayout()
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResLyo.ResumeLayout(False)
        Me.ResLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResPan.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents StaStp As Button
    Public WithEvents UpdRes As Button
    Public WithEvents AddFil As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents FilFrm As GroupBox
    Public WithEvents AddFol As Button
    Public WithEvents AddClr As Button
    Public WithEvents IncSub As CheckBox
    Public WithEvents SrcLst As ListBox
    Public WithEvents SavLst As Button
    Public WithEvents AddLst As Button
    Public WithEvents ProLbl As Label
    Public WithEvents ComLbl As Label
    Public WithEvents PrcFrm As GroupBox
    Public WithEvents ResFrm As GroupBox
    Public WithEvents CpyClp As Button
    Friend WithEvents ProBar As ProgressBar
    Friend WithEvents ResLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents PrcLyo As TableLayoutPanel
    Friend WithEvents FilLyo As TableLayoutPanel
    Friend WithEvents ResPan As Panel
    Friend WithEvents ResGrd As DataGridView
    Friend WithEvents ResTog As DataGridViewCheckBoxColumn
    Friend WithEvents ResDwg As DataGridViewTextBoxColumn
    Friend WithEvents ResDes As DataGridViewTextBoxColumn
End Class
