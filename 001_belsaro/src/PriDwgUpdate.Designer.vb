<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriDwgUpdate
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.StaStp = New System.Windows.Forms.Button()
        Me.UpdRes = New System.Windows.Forms.Button()
        Me.AddFil = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FilFrm = New System.Windows.Forms.GroupBox()
        Me.FilLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.IncSub = New System.Windows.Forms.CheckBox()
        Me.AddFol = New System.Windows.Forms.Button()
        Me.SrcLst = New System.Windows.Forms.ListBox()
        Me.AddClr = New System.Windows.Forms.Button()
        Me.AddLst = New System.Windows.Forms.Button()
        Me.SavLst = New System.Windows.Forms.Button()
        Me.ProLbl = New System.Windows.Forms.Label()
        Me.ComLbl = New System.Windows.Forms.Label()
        Me.PrcFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ProBar = New System.Windows.Forms.ProgressBar()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CpyClp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.ResPan = New System.Windows.Forms.Panel()
        Me.ResTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ResDwg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.StaStp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaStp.AutoSize = True
        Me.StaStp.BackColor = System.Drawing.SystemColors.Control
        Me.StaStp.Cursor = System.Windows.Forms.Cursors.Default
        Me.StaStp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StaStp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StaStp.Location = New System.Drawing.Point(305, 3)
        Me.StaStp.Name = "StaStp"
        Me.StaStp.Size = New System.Drawing.Size(76, 23)
        Me.StaStp.TabIndex = 1
        Me.StaStp.Text = "&Start Search"
        Me.StaStp.UseVisualStyleBackColor = False
        '
        'UpdRes
        '
        Me.UpdRes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpdRes.AutoSize = True
        Me.UpdRes.BackColor = System.Drawing.SystemColors.Control
        Me.UpdRes.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpdRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.UpdRes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdRes.Location = New System.Drawing.Point(326, 3)
        Me.UpdRes.Name = "UpdRes"
        Me.UpdRes.Size = New System.Drawing.Size(100, 23)
        Me.UpdRes.TabIndex = 0
        Me.UpdRes.Text = "Process Selected"
        Me.UpdRes.UseVisualStyleBackColor = False
        '
        'AddFil
        '
        Me.AddFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddFil.AutoSize = True
        Me.AddFil.BackColor = System.Drawing.SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.AddFil, 2)
        Me.AddFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddFil.Location = New System.Drawing.Point(304, 56)
        Me.AddFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AddFil.Name = "AddFil"
        Me.AddFil.Size = New System.Drawing.Size(122, 23)
        Me.AddFil.TabIndex = 2
        Me.AddFil.Text = "Add &Files ..."
        Me.AddFil.UseVisualStyleBackColor = False
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(387, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(39, 23)
        Me.ShoHlp.TabIndex = 0
        Me.ShoHlp.Text = "&Help"
        Me.ShoHlp.UseVisualStyleBackColor = False
        '
        'FilFrm
        '
        Me.FilFrm.AutoSize = False
        Me.FilFrm.BackColor = System.Drawing.SystemColors.Control
        Me.FilFrm.Controls.Add(Me.FilLyo)
        Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FilFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FilFrm.Location = New System.Drawing.Point(3, 3)
        Me.FilFrm.Name = "FilFrm"
        Me.FilFrm.Size = New System.Drawing.Size(435, 164)
        Me.FilFrm.TabIndex = 1
        Me.FilFrm.TabStop = False
        Me.FilFrm.Text = "Process List"
        '
        'FilLyo
        '
        Me.FilLyo.AutoSize = True
        Me.FilLyo.ColumnCount = 3
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilLyo.Controls.Add(Me.IncSub, 1, 4)
        Me.FilLyo.Controls.Add(Me.AddFol, 1, 3)
        Me.FilLyo.Controls.Add(Me.AddFil, 1, 2)
        Me.FilLyo.Controls.Add(Me.SrcLst, 0, 0)
        Me.FilLyo.Controls.Add(Me.AddClr, 1, 0)
        Me.FilLyo.Controls.Add(Me.AddLst, 1, 1)
        Me.FilLyo.Controls.Add(Me.SavLst, 2, 1)
        Me.FilLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilLyo.Location = New System.Drawing.Point(3, 16)
        Me.FilLyo.Name = "FilLyo"
        Me.FilLyo.RowCount = 6
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.Size = New System.Drawing.Size(429, 145)
        Me.FilLyo.TabIndex = 0
        '
        'IncSub
        '
        Me.IncSub.AutoSize = True
        Me.IncSub.BackColor = System.Drawing.SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.IncSub, 2)
        Me.IncSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncSub.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncSub.Location = New System.Drawing.Point(304, 110)
        Me.IncSub.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.IncSub.Name = "IncSub"
        Me.IncSub.Size = New System.Drawing.Size(113, 17)
        Me.IncSub.TabIndex = 0
        Me.IncSub.Text = "Search S&ubfolders"
        Me.IncSub.UseVisualStyleBackColor = False
        '
        'AddFol
        '
        Me.AddFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddFol.AutoSize = True
        Me.AddFol.BackColor = System.Drawing.SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.AddFol, 2)
        Me.AddFol.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddFol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddFol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddFol.Location = New System.Drawing.Point(304, 83)
        Me.AddFol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AddFol.Name = "AddFol"
        Me.AddFol.Size = New System.Drawing.Size(122, 23)
        Me.AddFol.TabIndex = 1
        Me.AddFol.Text = "Add F&older ..."
        Me.AddFol.UseVisualStyleBackColor = False
        '
        'SrcLst
        '
        Me.SrcLst.BackColor = System.Drawing.SystemColors.Window
        Me.SrcLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.SrcLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SrcLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SrcLst.Location = New System.Drawing.Point(3, 3)
        Me.SrcLst.Name = "SrcLst"
        Me.FilLyo.SetRowSpan(Me.SrcLst, 5)
        Me.SrcLst.Size = New System.Drawing.Size(295, 139)
        Me.SrcLst.Sorted = True
        Me.SrcLst.TabIndex = 3
        '
        'AddClr
        '
        Me.AddClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddClr.AutoSize = True
        Me.AddClr.BackColor = System.Drawing.SystemColors.Control
        Me.FilLyo.SetColumnSpan(Me.AddClr, 2)
        Me.AddClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddClr.Location = New System.Drawing.Point(304, 2)
        Me.AddClr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AddClr.Name = "AddClr"
        Me.AddClr.Size = New System.Drawing.Size(122, 23)
        Me.AddClr.TabIndex = 4
        Me.AddClr.Text = "&Clear"
        Me.AddClr.UseVisualStyleBackColor = False
        '
        'AddLst
        '
        Me.AddLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddLst.AutoSize = True
        Me.AddLst.BackColor = System.Drawing.SystemColors.Control
        Me.AddLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddLst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddLst.Location = New System.Drawing.Point(304, 29)
        Me.AddLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AddLst.Name = "AddLst"
        Me.AddLst.Size = New System.Drawing.Size(55, 23)
        Me.AddLst.TabIndex = 5
        Me.AddLst.Text = "Add &List"
        Me.AddLst.UseVisualStyleBackColor = False
        '
        'SavLst
        '
        Me.SavLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SavLst.AutoSize = True
        Me.SavLst.BackColor = System.Drawing.SystemColors.Control
        Me.SavLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.SavLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SavLst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SavLst.Location = New System.Drawing.Point(365, 29)
        Me.SavLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SavLst.Name = "SavLst"
        Me.SavLst.Size = New System.Drawing.Size(61, 23)
        Me.SavLst.TabIndex = 6
        Me.SavLst.Text = "&Save List"
        Me.SavLst.UseVisualStyleBackColor = False
        '
        'ProLbl
        '
        Me.ProLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ProLbl.AutoSize = True
        Me.ProLbl.BackColor = System.Drawing.SystemColors.Control
        Me.ProLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProLbl.Location = New System.Drawing.Point(3, 8)
        Me.ProLbl.Name = "ProLbl"
        Me.ProLbl.Size = New System.Drawing.Size(21, 13)
        Me.ProLbl.TabIndex = 3
        Me.ProLbl.Text = "0%"
        Me.ProLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComLbl
        '
        Me.ComLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ComLbl.AutoSize = True
        Me.ComLbl.BackColor = System.Drawing.SystemColors.Control
        Me.ComLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComLbl.Location = New System.Drawing.Point(248, 8)
        Me.ComLbl.Name = "ComLbl"
        Me.ComLbl.Size = New System.Drawing.Size(51, 13)
        Me.ComLbl.TabIndex = 4
        Me.ComLbl.Text = "Complete"
        '
        'PrcFrm
        '
        Me.PrcFrm.AutoSize = False
        Me.PrcFrm.BackColor = System.Drawing.SystemColors.Control
        Me.PrcFrm.Controls.Add(Me.PrcLyo)
        Me.PrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PrcFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrcFrm.Location = New System.Drawing.Point(3, 173)
        Me.PrcFrm.Name = "PrcFrm"
        Me.PrcFrm.Size = New System.Drawing.Size(435, 48)
        Me.PrcFrm.TabIndex = 2
        Me.PrcFrm.TabStop = False
        Me.PrcFrm.Text = "Processing"
        '
        'PrcLyo
        '
        Me.PrcLyo.AutoSize = True
        Me.PrcLyo.ColumnCount = 5
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.Controls.Add(Me.ShoHlp, 4, 0)
        Me.PrcLyo.Controls.Add(Me.StaStp, 3, 0)
        Me.PrcLyo.Controls.Add(Me.ProBar, 1, 0)
        Me.PrcLyo.Controls.Add(Me.ProLbl, 0, 0)
        Me.PrcLyo.Controls.Add(Me.ComLbl, 2, 0)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 1
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.Size = New System.Drawing.Size(429, 29)
        Me.PrcLyo.TabIndex = 0
        '
        'ProBar
        '
        Me.ProBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProBar.Location = New System.Drawing.Point(30, 8)
        Me.ProBar.Name = "ProBar"
        Me.ProBar.Size = New System.Drawing.Size(212, 12)
        Me.ProBar.TabIndex = 2
        '
        'ResFrm
        '
        Me.ResFrm.AutoSize = True
        Me.ResFrm.BackColor = System.Drawing.SystemColors.Control
        Me.ResFrm.Controls.Add(Me.ResLyo)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ResFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ResFrm.Location = New System.Drawing.Point(3, 227)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Size = New System.Drawing.Size(435, 158)
        Me.ResFrm.TabIndex = 0
        Me.ResFrm.TabStop = False
        Me.ResFrm.Text = "Results List"
        '
        'ResLyo
        '
        Me.ResLyo.ColumnCount = 2
        Me.ResLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ResLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ResLyo.Controls.Add(Me.UpdRes, 1, 0)
        Me.ResLyo.Controls.Add(Me.CpyClp, 1, 1)
        Me.ResLyo.Controls.Add(Me.ResPan, 0, 0)
        Me.ResLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResLyo.Location = New System.Drawing.Point(3, 16)
        Me.ResLyo.Name = "ResLyo"
        Me.ResLyo.RowCount = 3
        Me.ResLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ResLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ResLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ResLyo.Size = New System.Drawing.Size(429, 139)
        Me.ResLyo.TabIndex = 0
        '
        'CpyClp
        '
        Me.CpyClp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CpyClp.AutoSize = True
        Me.CpyClp.BackColor = System.Drawing.SystemColors.Control
        Me.CpyClp.Cursor = System.Windows.Forms.Cursors.Default
        Me.CpyClp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CpyClp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CpyClp.Location = New System.Drawing.Point(326, 32)
        Me.CpyClp.Name = "CpyClp"
        Me.CpyClp.Size = New System.Drawing.Size(100, 23)
        Me.CpyClp.TabIndex = 2
        Me.CpyClp.Text = "Copy to Clipboard"
        Me.CpyClp.UseVisualStyleBackColor = False
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.FilFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(441, 388)
        Me.FrmLyo.TabIndex = 0
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ResTog, Me.ResDwg, Me.ResDes})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle5
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.Location = New System.Drawing.Point(0, 0)
        Me.ResGrd.Margin = New System.Windows.Forms.Padding(0)
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowHeadersWidth = 21
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(317, 133)
        Me.ResGrd.TabIndex = 3
        '
        'ResPan
        '
        Me.ResPan.Controls.Add(Me.ResGrd)
        Me.ResPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResPan.Location = New System.Drawing.Point(3, 3)
        Me.ResPan.Name = "ResPan"
        Me.ResLyo.SetRowSpan(Me.ResPan, 3)
        Me.ResPan.Size = New System.Drawing.Size(317, 133)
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
        Me.ResDwg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ResDwg.HeaderText = "Drawing"
        Me.ResDwg.Name = "ResDwg"
        Me.ResDwg.ReadOnly = True
        Me.ResDwg.Width = 71
        '
        'ResDes
        '
        Me.ResDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ResDes.HeaderText = "Results"
        Me.ResDes.Name = "ResDes"
        Me.ResDes.ReadOnly = True
        '
        'PriDwgUpdate
        '
        Me.ClientSize = New System.Drawing.Size(447, 394)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(455, 425)
        Me.Name = "PriDwgUpdate"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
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
    Public WithEvents StaStp As System.Windows.Forms.Button
    Public WithEvents UpdRes As System.Windows.Forms.Button
    Public WithEvents AddFil As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents FilFrm As System.Windows.Forms.GroupBox
    Public WithEvents AddFol As System.Windows.Forms.Button
    Public WithEvents AddClr As System.Windows.Forms.Button
    Public WithEvents IncSub As System.Windows.Forms.CheckBox
    Public WithEvents SrcLst As System.Windows.Forms.ListBox
    Public WithEvents SavLst As System.Windows.Forms.Button
    Public WithEvents AddLst As System.Windows.Forms.Button
    Public WithEvents ProLbl As System.Windows.Forms.Label
    Public WithEvents ComLbl As System.Windows.Forms.Label
    Public WithEvents PrcFrm As System.Windows.Forms.GroupBox
    Public WithEvents ResFrm As System.Windows.Forms.GroupBox
    Public WithEvents CpyClp As System.Windows.Forms.Button
    Friend WithEvents ProBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ResLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrcLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ResPan As System.Windows.Forms.Panel
    Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
    Friend WithEvents ResTog As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ResDwg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ResDes As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
