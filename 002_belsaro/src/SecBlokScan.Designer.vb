<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecBlokScan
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
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.BlkFrm = New System.Windows.Forms.GroupBox()
        Me.BlkLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BlkScn = New System.Windows.Forms.Button()
        Me.ClrAll = New System.Windows.Forms.Button()
        Me.SelAll = New System.Windows.Forms.Button()
        Me.BlkRes = New System.Windows.Forms.CheckBox()
        Me.ResLst = New System.Windows.Forms.CheckedListBox()
        Me.SearchListFrame = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AddClr = New System.Windows.Forms.Button()
        Me.AddFil = New System.Windows.Forms.Button()
        Me.AddLst = New System.Windows.Forms.Button()
        Me.AddFol = New System.Windows.Forms.Button()
        Me.AddSav = New System.Windows.Forms.Button()
        Me.IncSub = New System.Windows.Forms.CheckBox()
        Me.SrcLst = New System.Windows.Forms.ListBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OptFrm = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo.SuspendLayout()
        Me.BlkFrm.SuspendLayout()
        Me.BlkLyo.SuspendLayout()
        Me.SearchListFrame.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(149, 353)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(168, 35)
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(59, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(50, 29)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(115, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShoHlp.Size = New System.Drawing.Size(50, 29)
        Me.ShoHlp.Text = "&Help"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.Accept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Accept.Size = New System.Drawing.Size(50, 29)
        Me.Accept.Text = "OK"
        '
        'BlkFrm
        '
        Me.BlkFrm.BackColor = System.Drawing.SystemColors.Control
        Me.BlkFrm.Controls.Add(Me.BlkLyo)
        Me.BlkFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BlkFrm.Location = New System.Drawing.Point(3, 178)
        Me.BlkFrm.Name = "BlkFrm"
        Me.BlkFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.BlkFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkFrm.Size = New System.Drawing.Size(460, 169)
        Me.BlkFrm.Text = "Blocks"
        '
        'BlkLyo
        '
        Me.BlkLyo.ColumnCount = 2
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BlkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BlkLyo.Controls.Add(Me.ResLst, 0, 0)
        Me.BlkLyo.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.BlkLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkLyo.Location = New System.Drawing.Point(6, 16)
        Me.BlkLyo.Name = "BlkLyo"
        Me.BlkLyo.RowCount = 1
        Me.BlkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BlkLyo.Size = New System.Drawing.Size(448, 147)
        '
        'BlkScn
        '
        Me.BlkScn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkScn.AutoSize = True
        Me.BlkScn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BlkScn.BackColor = System.Drawing.SystemColors.Control
        Me.BlkScn.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkScn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkScn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BlkScn.Location = New System.Drawing.Point(3, 26)
        Me.BlkScn.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.BlkScn.Name = "BlkScn"
        Me.BlkScn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkScn.Size = New System.Drawing.Size(84, 23)
        Me.BlkScn.Text = "Scan Files"
        '
        'ClrAll
        '
        Me.ClrAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClrAll.AutoSize = True
        Me.ClrAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClrAll.BackColor = System.Drawing.SystemColors.Control
        Me.ClrAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClrAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ClrAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClrAll.Location = New System.Drawing.Point(3, 76)
        Me.ClrAll.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.ClrAll.Name = "ClrAll"
        Me.ClrAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClrAll.Size = New System.Drawing.Size(84, 23)
        Me.ClrAll.Text = "Clear All"
        '
        'SelAll
        '
        Me.SelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelAll.AutoSize = True
        Me.SelAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SelAll.BackColor = System.Drawing.SystemColors.Control
        Me.SelAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SelAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelAll.Location = New System.Drawing.Point(3, 51)
        Me.SelAll.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.SelAll.Name = "SelAll"
        Me.SelAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelAll.Size = New System.Drawing.Size(84, 23)
        Me.SelAll.Text = "Select All"
        '
        'BlkRes
        '
        Me.BlkRes.AutoSize = True
        Me.BlkRes.BackColor = System.Drawing.SystemColors.Control
        Me.BlkRes.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkRes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BlkRes.Location = New System.Drawing.Point(3, 3)
        Me.BlkRes.Name = "BlkRes"
        Me.BlkRes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkRes.Size = New System.Drawing.Size(62, 17)
        Me.BlkRes.Text = "Restrict"
        '
        'ResLst
        '
        Me.ResLst.BackColor = System.Drawing.SystemColors.Window
        Me.ResLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ResLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ResLst.Location = New System.Drawing.Point(3, 3)
        Me.ResLst.Name = "ResLst"
        Me.ResLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResLst.Size = New System.Drawing.Size(346, 141)
        Me.ResLst.Sorted = True
        '
        'SearchListFrame
        '
        Me.SearchListFrame.AutoSize = True
        Me.SearchListFrame.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SearchListFrame.BackColor = System.Drawing.SystemColors.Control
        Me.SearchListFrame.Controls.Add(Me.PrcLyo)
        Me.SearchListFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchListFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SearchListFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchListFrame.Location = New System.Drawing.Point(3, 3)
        Me.SearchListFrame.Name = "SearchListFrame"
        Me.SearchListFrame.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SearchListFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchListFrame.Size = New System.Drawing.Size(460, 169)
        Me.SearchListFrame.Text = "Process List"
        '
        'PrcLyo
        '
        Me.PrcLyo.AutoSize = True
        Me.PrcLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrcLyo.ColumnCount = 2
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrcLyo.Controls.Add(Me.SrcLst, 0, 0)
        Me.PrcLyo.Controls.Add(Me.OptFrm, 1, 0)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 1
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.Size = New System.Drawing.Size(448, 147)
        '
        'AddClr
        '
        Me.AddClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddClr.AutoSize = True
        Me.AddClr.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddClr.BackColor = System.Drawing.SystemColors.Control
        Me.OptFrm.SetColumnSpan(Me.AddClr, 2)
        Me.AddClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddClr.Location = New System.Drawing.Point(3, 3)
        Me.AddClr.Name = "AddClr"
        Me.AddClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddClr.Size = New System.Drawing.Size(128, 23)
        Me.AddClr.Text = "&Clear"
        '
        'AddFil
        '
        Me.AddFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddFil.AutoSize = True
        Me.AddFil.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddFil.BackColor = System.Drawing.SystemColors.Control
        Me.OptFrm.SetColumnSpan(Me.AddFil, 2)
        Me.AddFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddFil.Location = New System.Drawing.Point(3, 55)
        Me.AddFil.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.AddFil.Name = "AddFil"
        Me.AddFil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddFil.Size = New System.Drawing.Size(128, 23)
        Me.AddFil.Text = "Add &Files ..."
        '
        'AddLst
        '
        Me.AddLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddLst.AutoSize = True
        Me.AddLst.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddLst.BackColor = System.Drawing.SystemColors.Control
        Me.AddLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddLst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddLst.Location = New System.Drawing.Point(3, 30)
        Me.AddLst.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.AddLst.Name = "AddLst"
        Me.AddLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddLst.Size = New System.Drawing.Size(61, 23)
        Me.AddLst.Text = "Add &List"
        '
        'AddFol
        '
        Me.AddFol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddFol.AutoSize = True
        Me.AddFol.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddFol.BackColor = System.Drawing.SystemColors.Control
        Me.OptFrm.SetColumnSpan(Me.AddFol, 2)
        Me.AddFol.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddFol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddFol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddFol.Location = New System.Drawing.Point(3, 82)
        Me.AddFol.Name = "AddFol"
        Me.AddFol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddFol.Size = New System.Drawing.Size(128, 23)
        Me.AddFol.Text = "Add F&older ..."
        '
        'AddSav
        '
        Me.AddSav.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddSav.AutoSize = True
        Me.AddSav.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AddSav.BackColor = System.Drawing.SystemColors.Control
        Me.AddSav.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddSav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AddSav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddSav.Location = New System.Drawing.Point(70, 30)
        Me.AddSav.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.AddSav.Name = "AddSav"
        Me.AddSav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddSav.Size = New System.Drawing.Size(61, 23)
        Me.AddSav.Text = "&Save List"
        '
        'IncSub
        '
        Me.IncSub.BackColor = System.Drawing.SystemColors.Control
        Me.OptFrm.SetColumnSpan(Me.IncSub, 2)
        Me.IncSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.IncSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.IncSub.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncSub.Location = New System.Drawing.Point(3, 111)
        Me.IncSub.Name = "IncSub"
        Me.IncSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncSub.Size = New System.Drawing.Size(114, 18)
        Me.IncSub.Text = "Search S&ubfolders"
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
        Me.SrcLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SrcLst.Size = New System.Drawing.Size(302, 141)
        Me.SrcLst.Sorted = True
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.SearchListFrame, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BlkFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(466, 391)
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = True
        Me.OptFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptFrm.ColumnCount = 2
        Me.OptFrm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptFrm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptFrm.Controls.Add(Me.AddClr, 0, 0)
        Me.OptFrm.Controls.Add(Me.IncSub, 0, 4)
        Me.OptFrm.Controls.Add(Me.AddFol, 0, 3)
        Me.OptFrm.Controls.Add(Me.AddFil, 0, 2)
        Me.OptFrm.Controls.Add(Me.AddLst, 0, 1)
        Me.OptFrm.Controls.Add(Me.AddSav, 1, 1)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Location = New System.Drawing.Point(311, 3)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.RowCount = 6
        Me.OptFrm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptFrm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptFrm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptFrm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptFrm.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptFrm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptFrm.Size = New System.Drawing.Size(134, 141)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ClrAll, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.BlkScn, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.SelAll, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.BlkRes, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(355, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(90, 141)
        '
        'SecBlokScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 394)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(480, 425)
        Me.Name = "SecBlokScan"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BELSARO Block Scan"
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.BlkFrm.ResumeLayout(False)
        Me.BlkLyo.ResumeLayout(False)
        Me.SearchListFrame.ResumeLayout(False)
        Me.SearchListFrame.PerformLayout()
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents Accept As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents BlkFrm As GroupBox
    Public WithEvents ResLst As CheckedListBox
    Public WithEvents BlkScn As Button
    Public WithEvents BlkRes As CheckBox
    Public WithEvents SelAll As Button
    Public WithEvents ClrAll As Button
    Public WithEvents SearchListFrame As GroupBox
    Public WithEvents AddFil As Button
    Public WithEvents AddFol As Button
    Public WithEvents AddClr As Button
    Public WithEvents IncSub As CheckBox
    Public WithEvents SrcLst As ListBox
    Public WithEvents AddSav As Button
    Public WithEvents AddLst As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents BlkLyo As TableLayoutPanel
    Friend WithEvents PrcLyo As TableLayoutPanel
    Public WithEvents Cancel As Button
    Friend WithEvents OptFrm As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
End Class
