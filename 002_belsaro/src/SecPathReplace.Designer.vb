<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecPathReplace
  Inherits System.Windows.Forms.Form

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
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
    Me.PthFrm = New System.Windows.Forms.GroupBox
    Me.PthOld = New System.Windows.Forms.TextBox
    Me.PthNew = New System.Windows.Forms.TextBox
    Me.SelOld = New System.Windows.Forms.Button
    Me.SelNew = New System.Windows.Forms.Button
    Me.lblOld = New System.Windows.Forms.Label
    Me.lblNew = New System.Windows.Forms.Label
    Me.PrcPrp = New System.Windows.Forms.CheckBox
    Me.PrcAnn = New System.Windows.Forms.CheckBox
    Me.PrcTbl = New System.Windows.Forms.CheckBox
    Me.PrcFrm = New System.Windows.Forms.GroupBox
    Me.ProBar = New System.Windows.Forms.ProgressBar
    Me.StartStop = New System.Windows.Forms.Button
    Me.ShoHlp = New System.Windows.Forms.Button
    Me.ProLbl = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.FilFrm = New System.Windows.Forms.GroupBox
    Me.AddFiles = New System.Windows.Forms.Button
    Me.AddFolder = New System.Windows.Forms.Button
    Me.AddClear = New System.Windows.Forms.Button
    Me.IncSub = New System.Windows.Forms.CheckBox
    Me.SrcLst = New System.Windows.Forms.ListBox
    Me.AddSavList = New System.Windows.Forms.Button
    Me.AddTxtList = New System.Windows.Forms.Button
    Me.VerLab = New System.Windows.Forms.Label
    Me.PreDat = New System.Windows.Forms.CheckBox
    Me.DwgBak = New System.Windows.Forms.CheckBox
    Me.OptFrm = New System.Windows.Forms.GroupBox
    Me.ProLyo = New System.Windows.Forms.TableLayoutPanel
    Me.FilLyo = New System.Windows.Forms.TableLayoutPanel
    Me.PthLyo = New System.Windows.Forms.TableLayoutPanel
    Me.OptLyo = New System.Windows.Forms.TableLayoutPanel
    Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
    Me.PthFrm.SuspendLayout()
    Me.PrcFrm.SuspendLayout()
    Me.FilFrm.SuspendLayout()
    Me.OptFrm.SuspendLayout()
    Me.ProLyo.SuspendLayout()
    Me.FilLyo.SuspendLayout()
    Me.PthLyo.SuspendLayout()
    Me.OptLyo.SuspendLayout()
    Me.FrmLyo.SuspendLayout()
    Me.SuspendLayout()
    '
    'PthFrm
    '
    Me.PthFrm.AutoSize = False
    Me.PthFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.PthFrm.BackColor = System.Drawing.SystemColors.Control
    Me.PthFrm.Controls.Add(Me.PthLyo)
    Me.PthFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PthFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PthFrm.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PthFrm.Location = New System.Drawing.Point(3, 172)
    Me.PthFrm.Name = "PthFrm"
    Me.PthFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PthFrm.Size = New System.Drawing.Size(582, 79)
    Me.PthFrm.Text = "Paths"
    '
    'PthOld
    '
    Me.PthOld.AcceptsReturn = True
    Me.PthOld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PthOld.BackColor = System.Drawing.SystemColors.Window
    Me.PthOld.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.PthOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PthOld.ForeColor = System.Drawing.SystemColors.WindowText
    Me.PthOld.Location = New System.Drawing.Point(35, 5)
    Me.PthOld.MaxLength = 0
    Me.PthOld.Name = "PthOld"
    Me.PthOld.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PthOld.Size = New System.Drawing.Size(453, 20)
    '
    'PthNew
    '
    Me.PthNew.AcceptsReturn = True
    Me.PthNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PthNew.BackColor = System.Drawing.SystemColors.Window
    Me.PthNew.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.PthNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PthNew.ForeColor = System.Drawing.SystemColors.WindowText
    Me.PthNew.Location = New System.Drawing.Point(35, 35)
    Me.PthNew.MaxLength = 0
    Me.PthNew.Name = "PthNew"
    Me.PthNew.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PthNew.Size = New System.Drawing.Size(453, 20)
    '
    'SelOld
    '
    Me.SelOld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SelOld.BackColor = System.Drawing.SystemColors.Control
    Me.SelOld.Cursor = System.Windows.Forms.Cursors.Default
    Me.SelOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.SelOld.ForeColor = System.Drawing.SystemColors.ControlText
    Me.SelOld.Location = New System.Drawing.Point(494, 3)
    Me.SelOld.Name = "SelOld"
    Me.SelOld.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.SelOld.Size = New System.Drawing.Size(79, 23)
    Me.SelOld.Text = "Select ..."
    '
    'SelNew
    '
    Me.SelNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SelNew.BackColor = System.Drawing.SystemColors.Control
    Me.SelNew.Cursor = System.Windows.Forms.Cursors.Default
    Me.SelNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.SelNew.ForeColor = System.Drawing.SystemColors.ControlText
    Me.SelNew.Location = New System.Drawing.Point(494, 33)
    Me.SelNew.Name = "SelNew"
    Me.SelNew.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.SelNew.Size = New System.Drawing.Size(79, 24)
    Me.SelNew.Text = "Select ..."
    '
    'lblOld
    '
    Me.lblOld.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.lblOld.AutoSize = True
    Me.lblOld.BackColor = System.Drawing.SystemColors.Control
    Me.lblOld.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblOld.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblOld.Location = New System.Drawing.Point(6, 8)
    Me.lblOld.Margin = New System.Windows.Forms.Padding(0)
    Me.lblOld.Name = "lblOld"
    Me.lblOld.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblOld.Size = New System.Drawing.Size(26, 13)
    Me.lblOld.Text = "Old:"
    Me.lblOld.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblNew
    '
    Me.lblNew.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.lblNew.AutoSize = True
    Me.lblNew.BackColor = System.Drawing.SystemColors.Control
    Me.lblNew.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblNew.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblNew.Location = New System.Drawing.Point(0, 38)
    Me.lblNew.Margin = New System.Windows.Forms.Padding(0)
    Me.lblNew.Name = "lblNew"
    Me.lblNew.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblNew.Size = New System.Drawing.Size(32, 13)
    Me.lblNew.Text = "New:"
    Me.lblNew.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'PrcPrp
    '
    Me.PrcPrp.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.PrcPrp.AutoSize = True
    Me.PrcPrp.BackColor = System.Drawing.SystemColors.Control
    Me.PrcPrp.Checked = True
    Me.PrcPrp.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PrcPrp.Cursor = System.Windows.Forms.Cursors.Default
    Me.PrcPrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PrcPrp.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PrcPrp.Location = New System.Drawing.Point(320, 3)
    Me.PrcPrp.Name = "PrcPrp"
    Me.PrcPrp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PrcPrp.Size = New System.Drawing.Size(156, 18)
    Me.PrcPrp.Text = "Linked Export Expressions"
    '
    'PrcAnn
    '
    Me.PrcAnn.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.PrcAnn.AutoSize = True
    Me.PrcAnn.BackColor = System.Drawing.SystemColors.Control
    Me.PrcAnn.Checked = True
    Me.PrcAnn.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PrcAnn.Cursor = System.Windows.Forms.Cursors.Default
    Me.PrcAnn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PrcAnn.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PrcAnn.Location = New System.Drawing.Point(159, 3)
    Me.PrcAnn.Name = "PrcAnn"
    Me.PrcAnn.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PrcAnn.Size = New System.Drawing.Size(155, 18)
    Me.PrcAnn.Text = "Linked Import Annotations"
    '
    'PrcTbl
    '
    Me.PrcTbl.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.PrcTbl.AutoSize = True
    Me.PrcTbl.BackColor = System.Drawing.SystemColors.Control
    Me.PrcTbl.Checked = True
    Me.PrcTbl.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PrcTbl.Cursor = System.Windows.Forms.Cursors.Default
    Me.PrcTbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PrcTbl.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PrcTbl.Location = New System.Drawing.Point(3, 3)
    Me.PrcTbl.Name = "PrcTbl"
    Me.PrcTbl.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PrcTbl.Size = New System.Drawing.Size(143, 18)
    Me.PrcTbl.Text = "Linked Table Instances"
    '
    'PrcFrm
    '
    Me.PrcFrm.AutoSize = False
    Me.PrcFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.PrcFrm.BackColor = System.Drawing.SystemColors.Control
    Me.PrcFrm.Controls.Add(Me.ProLyo)
    Me.PrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrcFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.PrcFrm.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PrcFrm.Location = New System.Drawing.Point(3, 330)
    Me.PrcFrm.Name = "PrcFrm"
    Me.PrcFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PrcFrm.Size = New System.Drawing.Size(582, 53)
    Me.PrcFrm.Text = "Processing"
    '
    'ProBar
    '
    Me.ProBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ProBar.Location = New System.Drawing.Point(30, 11)
    Me.ProBar.Name = "ProBar"
    Me.ProBar.Size = New System.Drawing.Size(297, 12)
    '
    'StartStop
    '
    Me.StartStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.StartStop.BackColor = System.Drawing.SystemColors.Control
    Me.StartStop.Cursor = System.Windows.Forms.Cursors.Default
    Me.StartStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.StartStop.ForeColor = System.Drawing.SystemColors.ControlText
    Me.StartStop.Location = New System.Drawing.Point(390, 3)
    Me.StartStop.Name = "StartStop"
    Me.StartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartStop.Size = New System.Drawing.Size(112, 28)
    Me.StartStop.Text = "&Start Process"
    '
    'ShoHlp
    '
    Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
    Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
    Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ShoHlp.Location = New System.Drawing.Point(508, 3)
    Me.ShoHlp.Name = "ShoHlp"
    Me.ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShoHlp.Size = New System.Drawing.Size(65, 28)
    Me.ShoHlp.Text = "&Help"
    '
    'ProLbl
    '
    Me.ProLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.ProLbl.AutoSize = True
    Me.ProLbl.BackColor = System.Drawing.SystemColors.Control
    Me.ProLbl.Cursor = System.Windows.Forms.Cursors.Default
    Me.ProLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.ProLbl.ForeColor = System.Drawing.SystemColors.ControlText
    Me.ProLbl.Location = New System.Drawing.Point(3, 10)
    Me.ProLbl.Name = "ProLbl"
    Me.ProLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ProLbl.Size = New System.Drawing.Size(21, 13)
    Me.ProLbl.Text = "0%"
    Me.ProLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label2
    '
    Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(333, 10)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(51, 13)
    Me.Label2.Text = "Complete"
    '
    'FilFrm
    '
    Me.FilFrm.BackColor = System.Drawing.SystemColors.Control
    Me.FilFrm.Controls.Add(Me.FilLyo)
    Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FilFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.FilFrm.ForeColor = System.Drawing.SystemColors.ControlText
    Me.FilFrm.Location = New System.Drawing.Point(3, 3)
    Me.FilFrm.Name = "FilFrm"
    Me.FilFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.FilFrm.Size = New System.Drawing.Size(582, 163)
    Me.FilFrm.Text = "Process List"
    '
    'AddFiles
    '
    Me.AddFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AddFiles.BackColor = System.Drawing.SystemColors.Control
    Me.FilLyo.SetColumnSpan(Me.AddFiles, 2)
    Me.AddFiles.Cursor = System.Windows.Forms.Cursors.Default
    Me.AddFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AddFiles.ForeColor = System.Drawing.SystemColors.ControlText
    Me.AddFiles.Location = New System.Drawing.Point(454, 59)
    Me.AddFiles.Name = "AddFiles"
    Me.AddFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.AddFiles.Size = New System.Drawing.Size(119, 22)
    Me.AddFiles.Text = "Add &Files ..."
    '
    'AddFolder
    '
    Me.AddFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AddFolder.BackColor = System.Drawing.SystemColors.Control
    Me.FilLyo.SetColumnSpan(Me.AddFolder, 2)
    Me.AddFolder.Cursor = System.Windows.Forms.Cursors.Default
    Me.AddFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AddFolder.ForeColor = System.Drawing.SystemColors.ControlText
    Me.AddFolder.Location = New System.Drawing.Point(454, 87)
    Me.AddFolder.Name = "AddFolder"
    Me.AddFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.AddFolder.Size = New System.Drawing.Size(119, 22)
    Me.AddFolder.Text = "Add F&older ..."
    '
    'AddClear
    '
    Me.AddClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AddClear.BackColor = System.Drawing.SystemColors.Control
    Me.FilLyo.SetColumnSpan(Me.AddClear, 2)
    Me.AddClear.Cursor = System.Windows.Forms.Cursors.Default
    Me.AddClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AddClear.ForeColor = System.Drawing.SystemColors.ControlText
    Me.AddClear.Location = New System.Drawing.Point(454, 3)
    Me.AddClear.Name = "AddClear"
    Me.AddClear.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.AddClear.Size = New System.Drawing.Size(119, 22)
    Me.AddClear.Text = "&Clear"
    '
    'IncSub
    '
    Me.IncSub.AutoSize = True
    Me.IncSub.BackColor = System.Drawing.SystemColors.Control
    Me.FilLyo.SetColumnSpan(Me.IncSub, 2)
    Me.IncSub.Cursor = System.Windows.Forms.Cursors.Default
    Me.IncSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.IncSub.ForeColor = System.Drawing.SystemColors.ControlText
    Me.IncSub.Location = New System.Drawing.Point(454, 115)
    Me.IncSub.Name = "IncSub"
    Me.IncSub.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.IncSub.Size = New System.Drawing.Size(119, 18)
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
    Me.FilLyo.SetRowSpan(Me.SrcLst, 5)
    Me.SrcLst.Size = New System.Drawing.Size(445, 138)
    Me.SrcLst.Sorted = True
    '
    'AddSavList
    '
    Me.AddSavList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AddSavList.BackColor = System.Drawing.SystemColors.Control
    Me.AddSavList.Cursor = System.Windows.Forms.Cursors.Default
    Me.AddSavList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AddSavList.ForeColor = System.Drawing.SystemColors.ControlText
    Me.AddSavList.Location = New System.Drawing.Point(512, 31)
    Me.AddSavList.Name = "AddSavList"
    Me.AddSavList.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.AddSavList.Size = New System.Drawing.Size(61, 22)
    Me.AddSavList.Text = "&Save List"
    '
    'AddTxtList
    '
    Me.AddTxtList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AddTxtList.BackColor = System.Drawing.SystemColors.Control
    Me.AddTxtList.Cursor = System.Windows.Forms.Cursors.Default
    Me.AddTxtList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AddTxtList.ForeColor = System.Drawing.SystemColors.ControlText
    Me.AddTxtList.Location = New System.Drawing.Point(454, 31)
    Me.AddTxtList.Name = "AddTxtList"
    Me.AddTxtList.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.AddTxtList.Size = New System.Drawing.Size(52, 22)
    Me.AddTxtList.Text = "Add &List"
    '
    'VerLab
    '
    Me.VerLab.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.VerLab.AutoSize = True
    Me.VerLab.Location = New System.Drawing.Point(320, 29)
    Me.VerLab.Name = "VerLab"
    Me.VerLab.Size = New System.Drawing.Size(239, 13)
    Me.VerLab.Text = "Important: All drawings are saved in 2007 Format!"
    '
    'PreDat
    '
    Me.PreDat.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.PreDat.AutoSize = True
    Me.PreDat.Checked = True
    Me.PreDat.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PreDat.Location = New System.Drawing.Point(159, 27)
    Me.PreDat.Name = "PreDat"
    Me.PreDat.Size = New System.Drawing.Size(147, 18)
    Me.PreDat.Text = "Preserve File Date/Time"
    '
    'DwgBak
    '
    Me.DwgBak.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.DwgBak.AutoSize = True
    Me.DwgBak.Checked = True
    Me.DwgBak.CheckState = System.Windows.Forms.CheckState.Checked
    Me.DwgBak.Location = New System.Drawing.Point(3, 27)
    Me.DwgBak.Name = "DwgBak"
    Me.DwgBak.Size = New System.Drawing.Size(150, 18)
    Me.DwgBak.Text = "Backup Existing Drawing"
    '
    'OptFrm
    '
    Me.OptFrm.AutoSize = False
    Me.OptFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.OptFrm.Controls.Add(Me.OptLyo)
    Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.OptFrm.Location = New System.Drawing.Point(3, 257)
    Me.OptFrm.Name = "OptFrm"
    Me.OptFrm.Size = New System.Drawing.Size(582, 67)
    Me.OptFrm.Text = "Options"
    '
    'ProLyo
    '
    Me.ProLyo.AutoSize = True
    Me.ProLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.ProLyo.ColumnCount = 5
    Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.ProLyo.Controls.Add(Me.ShoHlp, 4, 0)
    Me.ProLyo.Controls.Add(Me.StartStop, 3, 0)
    Me.ProLyo.Controls.Add(Me.ProBar, 1, 0)
    Me.ProLyo.Controls.Add(Me.ProLbl, 0, 0)
    Me.ProLyo.Controls.Add(Me.Label2, 2, 0)
    Me.ProLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ProLyo.Location = New System.Drawing.Point(3, 16)
    Me.ProLyo.Name = "ProLyo"
    Me.ProLyo.RowCount = 1
    Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.ProLyo.Size = New System.Drawing.Size(576, 34)
    '
    'FilLyo
    '
    Me.FilLyo.ColumnCount = 3
    Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.FilLyo.Controls.Add(Me.IncSub, 1, 4)
    Me.FilLyo.Controls.Add(Me.AddFolder, 1, 3)
    Me.FilLyo.Controls.Add(Me.AddFiles, 1, 2)
    Me.FilLyo.Controls.Add(Me.SrcLst, 0, 0)
    Me.FilLyo.Controls.Add(Me.AddClear, 1, 0)
    Me.FilLyo.Controls.Add(Me.AddTxtList, 1, 1)
    Me.FilLyo.Controls.Add(Me.AddSavList, 2, 1)
    Me.FilLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FilLyo.Location = New System.Drawing.Point(3, 16)
    Me.FilLyo.Name = "FilLyo"
    Me.FilLyo.RowCount = 5
    Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FilLyo.Size = New System.Drawing.Size(576, 144)
    '
    'PthLyo
    '
    Me.PthLyo.AutoSize = True
    Me.PthLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.PthLyo.ColumnCount = 3
    Me.PthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.PthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.PthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.PthLyo.Controls.Add(Me.lblNew, 0, 1)
    Me.PthLyo.Controls.Add(Me.lblOld, 0, 0)
    Me.PthLyo.Controls.Add(Me.PthNew, 1, 1)
    Me.PthLyo.Controls.Add(Me.PthOld, 1, 0)
    Me.PthLyo.Controls.Add(Me.SelOld, 2, 0)
    Me.PthLyo.Controls.Add(Me.SelNew, 2, 1)
    Me.PthLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PthLyo.Location = New System.Drawing.Point(3, 16)
    Me.PthLyo.Name = "PthLyo"
    Me.PthLyo.RowCount = 2
    Me.PthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.PthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.PthLyo.Size = New System.Drawing.Size(576, 60)
    '
    'OptLyo
    '
    Me.OptLyo.AutoSize = True
    Me.OptLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.OptLyo.ColumnCount = 3
    Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.OptLyo.Controls.Add(Me.VerLab, 2, 1)
    Me.OptLyo.Controls.Add(Me.PrcPrp, 2, 0)
    Me.OptLyo.Controls.Add(Me.PreDat, 1, 1)
    Me.OptLyo.Controls.Add(Me.DwgBak, 0, 1)
    Me.OptLyo.Controls.Add(Me.PrcTbl, 0, 0)
    Me.OptLyo.Controls.Add(Me.PrcAnn, 1, 0)
    Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.OptLyo.Location = New System.Drawing.Point(3, 16)
    Me.OptLyo.Name = "OptLyo"
    Me.OptLyo.RowCount = 2
    Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.OptLyo.Size = New System.Drawing.Size(576, 48)
    '
    'FrmLyo
    '
    Me.FrmLyo.ColumnCount = 1
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 3)
    Me.FrmLyo.Controls.Add(Me.FilFrm, 0, 0)
    Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 2)
    Me.FrmLyo.Controls.Add(Me.PthFrm, 0, 1)
    Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
    Me.FrmLyo.Name = "FrmLyo"
    Me.FrmLyo.RowCount = 4
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.FrmLyo.Size = New System.Drawing.Size(588, 386)
    '
    'SecPathReplace
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(588, 386)
    Me.Controls.Add(Me.FrmLyo)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(600, 420)
    Me.Name = "SecPathReplace"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "BELSARO Path Replace"
    Me.PthFrm.ResumeLayout(False)
    Me.PthFrm.PerformLayout()
    Me.PrcFrm.ResumeLayout(False)
    Me.PrcFrm.PerformLayout()
    Me.FilFrm.ResumeLayout(False)
    Me.OptFrm.ResumeLayout(False)
    Me.OptFrm.PerformLayout()
    Me.ProLyo.ResumeLayout(False)
    Me.ProLyo.PerformLayout()
    Me.FilLyo.ResumeLayout(False)
    Me.FilLyo.PerformLayout()
    Me.PthLyo.ResumeLayout(False)
    Me.PthLyo.PerformLayout()
    Me.OptLyo.ResumeLayout(False)
    Me.OptLyo.PerformLayout()
    Me.FrmLyo.ResumeLayout(False)
    Me.FrmLyo.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents PthFrm As System.Windows.Forms.GroupBox
  Public WithEvents PthOld As System.Windows.Forms.TextBox
  Public WithEvents PthNew As System.Windows.Forms.TextBox
  Public WithEvents SelOld As System.Windows.Forms.Button
  Public WithEvents SelNew As System.Windows.Forms.Button
  Public WithEvents lblOld As System.Windows.Forms.Label
  Public WithEvents lblNew As System.Windows.Forms.Label
  Public WithEvents PrcPrp As System.Windows.Forms.CheckBox
  Public WithEvents PrcAnn As System.Windows.Forms.CheckBox
  Public WithEvents PrcTbl As System.Windows.Forms.CheckBox
  Public WithEvents PrcFrm As System.Windows.Forms.GroupBox
  Public WithEvents StartStop As System.Windows.Forms.Button
  Public WithEvents ShoHlp As System.Windows.Forms.Button
  Public WithEvents ProLbl As System.Windows.Forms.Label
  Public WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents ProBar As System.Windows.Forms.ProgressBar
  Public WithEvents FilFrm As System.Windows.Forms.GroupBox
  Public WithEvents AddFiles As System.Windows.Forms.Button
  Public WithEvents AddFolder As System.Windows.Forms.Button
  Public WithEvents AddClear As System.Windows.Forms.Button
  Public WithEvents IncSub As System.Windows.Forms.CheckBox
  Public WithEvents SrcLst As System.Windows.Forms.ListBox
  Public WithEvents AddSavList As System.Windows.Forms.Button
  Public WithEvents AddTxtList As System.Windows.Forms.Button
  Friend WithEvents VerLab As System.Windows.Forms.Label
  Friend WithEvents PreDat As System.Windows.Forms.CheckBox
  Friend WithEvents DwgBak As System.Windows.Forms.CheckBox
  Friend WithEvents OptFrm As System.Windows.Forms.GroupBox
  Friend WithEvents ProLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents FilLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents PthLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OptLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
End Class
