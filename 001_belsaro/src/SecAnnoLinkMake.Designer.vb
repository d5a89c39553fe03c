<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecAnnoLinkMake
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
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.SprFrm = New System.Windows.Forms.GroupBox()
        Me.SprLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.XlsSht = New System.Windows.Forms.Label()
        Me.XlsFil = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabCon = New belsaro.TabControlX()
        Me.TabSng = New System.Windows.Forms.TabPage()
        Me.SngFrm = New System.Windows.Forms.GroupBox()
        Me.SngLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SngMak = New System.Windows.Forms.Button()
        Me.SngCol = New System.Windows.Forms.Label()
        Me.SngLb2 = New System.Windows.Forms.Label()
        Me.SngNew = New System.Windows.Forms.RadioButton()
        Me.SngRow = New System.Windows.Forms.Label()
        Me.SngLb1 = New System.Windows.Forms.Label()
        Me.SngLb3 = New System.Windows.Forms.Label()
        Me.SngTxt = New System.Windows.Forms.Label()
        Me.SngExi = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabMul = New System.Windows.Forms.TabPage()
        Me.MulFrm = New System.Windows.Forms.GroupBox()
        Me.MulLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MulCol = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MulRow = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MulSel = New System.Windows.Forms.Button()
        Me.MulMak = New System.Windows.Forms.Button()
        Me.MulCnt = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MulRul = New System.Windows.Forms.ComboBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SprFrm.SuspendLayout()
        Me.SprLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.TabSng.SuspendLayout()
        Me.SngFrm.SuspendLayout()
        Me.SngLyo.SuspendLayout()
        Me.TabMul.SuspendLayout()
        Me.MulFrm.SuspendLayout()
        Me.MulLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.SprFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(378, 212)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(124, 244)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(130, 30)
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(3, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(59, 24)
        Me.Cancel.Text = "Exit"
        '
        'ShoHlp
        '
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(68, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShoHlp.Size = New System.Drawing.Size(59, 24)
        Me.ShoHlp.Text = "Help"
        '
        'SprFrm
        '
        Me.SprFrm.AutoSize = False
        Me.SprFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SprFrm.BackColor = System.Drawing.SystemColors.Control
        Me.SprFrm.Controls.Add(Me.SprLyo)
        Me.SprFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SprFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprFrm.Location = New System.Drawing.Point(3, 3)
        Me.SprFrm.Name = "SprFrm"
        Me.SprFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprFrm.Size = New System.Drawing.Size(372, 54)
        Me.SprFrm.Text = "Active Spreadsheet"
        '
        'SprLyo
        '
        Me.SprLyo.AutoSize = True
        Me.SprLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SprLyo.ColumnCount = 2
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SprLyo.Controls.Add(Me.XlsSht, 1, 1)
        Me.SprLyo.Controls.Add(Me.XlsFil, 1, 0)
        Me.SprLyo.Controls.Add(Me.Label6, 0, 1)
        Me.SprLyo.Controls.Add(Me.Label7, 0, 0)
        Me.SprLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SprLyo.Location = New System.Drawing.Point(3, 16)
        Me.SprLyo.Name = "SprLyo"
        Me.SprLyo.RowCount = 2
        Me.SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SprLyo.Size = New System.Drawing.Size(366, 35)
        '
        'XlsSht
        '
        Me.XlsSht.AutoSize = False
        Me.XlsSht.BackColor = System.Drawing.SystemColors.Control
        Me.XlsSht.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.XlsSht.Cursor = System.Windows.Forms.Cursors.Default
        Me.XlsSht.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XlsSht.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.XlsSht.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XlsSht.Location = New System.Drawing.Point(44, 18)
        Me.XlsSht.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.XlsSht.Name = "XlsSht"
        Me.XlsSht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XlsSht.Size = New System.Drawing.Size(319, 15)
        Me.XlsSht.Text = "."
        Me.XlsSht.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XlsFil
        '
        Me.XlsFil.AutoSize = True
        Me.XlsFil.BackColor = System.Drawing.SystemColors.Control
        Me.XlsFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.XlsFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.XlsFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XlsFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.XlsFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XlsFil.Location = New System.Drawing.Point(44, 0)
        Me.XlsFil.Name = "XlsFil"
        Me.XlsFil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XlsFil.Size = New System.Drawing.Size(319, 16)
        Me.XlsFil.Text = "."
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(3, 19)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.Text = "Sheet:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(15, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.Text = "File:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.TabSng)
        Me.TabCon.Controls.Add(Me.TabMul)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(3, 63)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(372, 175)
        '
        'TabSng
        '
        Me.TabSng.BackColor = System.Drawing.SystemColors.Control
        Me.TabSng.Controls.Add(Me.SngFrm)
        Me.TabSng.Location = New System.Drawing.Point(4, 25)
        Me.TabSng.Name = "TabSng"
        Me.TabSng.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSng.Size = New System.Drawing.Size(364, 146)
        Me.TabSng.Text = "Single"
        '
        'SngFrm
        '
        Me.SngFrm.AutoSize = True
        Me.SngFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SngFrm.Controls.Add(Me.SngLyo)
        Me.SngFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SngFrm.Location = New System.Drawing.Point(3, 3)
        Me.SngFrm.Margin = New System.Windows.Forms.Padding(0)
        Me.SngFrm.Name = "SngFrm"
        Me.SngFrm.Size = New System.Drawing.Size(358, 140)
        Me.SngFrm.Text = "Parameters"
        '
        'SngLyo
        '
        Me.SngLyo.AutoSize = True
        Me.SngLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SngLyo.ColumnCount = 5
        Me.SngLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.SngLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.SngLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SngLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.SngLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SngLyo.Controls.Add(Me.SngMak, 1, 4)
        Me.SngLyo.Controls.Add(Me.SngCol, 3, 0)
        Me.SngLyo.Controls.Add(Me.SngLb2, 2, 0)
        Me.SngLyo.Controls.Add(Me.SngNew, 1, 2)
        Me.SngLyo.Controls.Add(Me.SngRow, 1, 0)
        Me.SngLyo.Controls.Add(Me.SngLb1, 0, 0)
        Me.SngLyo.Controls.Add(Me.SngLb3, 0, 1)
        Me.SngLyo.Controls.Add(Me.SngTxt, 1, 1)
        Me.SngLyo.Controls.Add(Me.SngExi, 1, 3)
        Me.SngLyo.Controls.Add(Me.Label1, 0, 2)
        Me.SngLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SngLyo.Location = New System.Drawing.Point(3, 16)
        Me.SngLyo.Name = "SngLyo"
        Me.SngLyo.RowCount = 5
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SngLyo.Size = New System.Drawing.Size(352, 121)
        '
        'SngMak
        '
        Me.SngMak.AutoSize = True
        Me.SngMak.BackColor = System.Drawing.SystemColors.Control
        Me.SngLyo.SetColumnSpan(Me.SngMak, 3)
        Me.SngMak.Cursor = System.Windows.Forms.Cursors.Default
        Me.SngMak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SngMak.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SngMak.Location = New System.Drawing.Point(53, 81)
        Me.SngMak.Name = "SngMak"
        Me.SngMak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SngMak.Size = New System.Drawing.Size(83, 24)
        Me.SngMak.Text = "Create Link"
        '
        'SngCol
        '
        Me.SngCol.AutoSize = True
        Me.SngCol.BackColor = System.Drawing.SystemColors.Control
        Me.SngCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SngCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.SngCol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SngCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SngCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SngCol.Location = New System.Drawing.Point(121, 0)
        Me.SngCol.Name = "SngCol"
        Me.SngCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SngCol.Size = New System.Drawing.Size(34, 15)
        Me.SngCol.Text = "."
        Me.SngCol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SngLb2
        '
        Me.SngLb2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SngLb2.AutoSize = True
        Me.SngLb2.BackColor = System.Drawing.SystemColors.Control
        Me.SngLb2.Cursor = System.Windows.Forms.Cursors.Default
        Me.SngLb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SngLb2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SngLb2.Location = New System.Drawing.Point(93, 1)
        Me.SngLb2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SngLb2.Name = "SngLb2"
        Me.SngLb2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SngLb2.Size = New System.Drawing.Size(25, 13)
        Me.SngLb2.Text = "Col:"
        Me.SngLb2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SngNew
        '
        Me.SngNew.AutoSize = True
        Me.SngLyo.SetColumnSpan(Me.SngNew, 3)
        Me.SngNew.Location = New System.Drawing.Point(53, 38)
        Me.SngNew.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SngNew.Name = "SngNew"
        Me.SngNew.Size = New System.Drawing.Size(81, 17)
        Me.SngNew.Text = "Create New"
        '
        'SngRow
        '
        Me.SngRow.AutoSize = True
        Me.SngRow.BackColor = System.Drawing.SystemColors.Control
        Me.SngRow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SngRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.SngRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SngRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SngRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SngRow.Location = New System.Drawing.Point(53, 0)
        Me.SngRow.Name = "SngRow"
        Me.SngRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SngRow.Size = New System.Drawing.Size(34, 15)
        Me.SngRow.Text = "."
        Me.SngRow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SngLb1
        '
        Me.SngLb1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SngLb1.AutoSize = True
        Me.SngLb1.BackColor = System.Drawing.SystemColors.Control
        Me.SngLb1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SngLb1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SngLb1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SngLb1.Location = New System.Drawing.Point(18, 1)
        Me.SngLb1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SngLb1.Name = "SngLb1"
        Me.SngLb1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SngLb1.Size = New System.Drawing.Size(32, 13)
        Me.SngLb1.Text = "Row:"
        Me.SngLb1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SngLb3
        '
        Me.SngLb3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SngLb3.AutoSize = True
        Me.SngLb3.BackColor = System.Drawing.SystemColors.Control
        Me.SngLb3.Cursor = System.Windows.Forms.Cursors.Default
        Me.SngLb3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SngLb3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SngLb3.Location = New System.Drawing.Point(19, 20)
        Me.SngLb3.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.SngLb3.Name = "SngLb3"
        Me.SngLb3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SngLb3.Size = New System.Drawing.Size(31, 13)
        Me.SngLb3.Text = "Text:"
        Me.SngLb3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SngTxt
        '
        Me.SngTxt.AutoSize = True
        Me.SngTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SngLyo.SetColumnSpan(Me.SngTxt, 4)
        Me.SngTxt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SngTxt.Location = New System.Drawing.Point(53, 18)
        Me.SngTxt.Margin = New System.Windows.Forms.Padding(3)
        Me.SngTxt.Name = "SngTxt"
        Me.SngTxt.Size = New System.Drawing.Size(296, 15)
        Me.SngTxt.Text = "..."
        '
        'SngExi
        '
        Me.SngExi.AutoSize = True
        Me.SngLyo.SetColumnSpan(Me.SngExi, 3)
        Me.SngExi.Location = New System.Drawing.Point(53, 59)
        Me.SngExi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SngExi.Name = "SngExi"
        Me.SngExi.Size = New System.Drawing.Size(83, 17)
        Me.SngExi.Text = "Use Existing"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(15, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.Text = "Anno:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabMul
        '
        Me.TabMul.BackColor = System.Drawing.SystemColors.Control
        Me.TabMul.Controls.Add(Me.MulFrm)
        Me.TabMul.Location = New System.Drawing.Point(4, 25)
        Me.TabMul.Name = "TabMul"
        Me.TabMul.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMul.Size = New System.Drawing.Size(334, 146)
        Me.TabMul.Text = "Multiple"
        '
        'MulFrm
        '
        Me.MulFrm.AutoSize = True
        Me.MulFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MulFrm.Controls.Add(Me.MulLyo)
        Me.MulFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MulFrm.Location = New System.Drawing.Point(3, 3)
        Me.MulFrm.Margin = New System.Windows.Forms.Padding(0)
        Me.MulFrm.Name = "MulFrm"
        Me.MulFrm.Size = New System.Drawing.Size(328, 140)
        Me.MulFrm.Text = "Parameters"
        '
        'MulLyo
        '
        Me.MulLyo.AutoSize = True
        Me.MulLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MulLyo.ColumnCount = 5
        Me.MulLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.MulLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.MulLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MulLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.MulLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MulLyo.Controls.Add(Me.MulCol, 3, 0)
        Me.MulLyo.Controls.Add(Me.Label3, 2, 0)
        Me.MulLyo.Controls.Add(Me.MulRow, 1, 0)
        Me.MulLyo.Controls.Add(Me.Label5, 0, 0)
        Me.MulLyo.Controls.Add(Me.Label10, 0, 1)
        Me.MulLyo.Controls.Add(Me.MulSel, 1, 1)
        Me.MulLyo.Controls.Add(Me.MulMak, 1, 3)
        Me.MulLyo.Controls.Add(Me.MulCnt, 2, 1)
        Me.MulLyo.Controls.Add(Me.Label2, 0, 2)
        Me.MulLyo.Controls.Add(Me.MulRul, 1, 2)
        Me.MulLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MulLyo.Location = New System.Drawing.Point(3, 16)
        Me.MulLyo.Name = "MulLyo"
        Me.MulLyo.RowCount = 4
        Me.MulLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MulLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MulLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MulLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MulLyo.Size = New System.Drawing.Size(322, 121)
        '
        'MulCol
        '
        Me.MulCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MulCol.AutoSize = True
        Me.MulCol.BackColor = System.Drawing.SystemColors.Control
        Me.MulCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MulCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.MulCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MulCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MulCol.Location = New System.Drawing.Point(129, 0)
        Me.MulCol.Name = "MulCol"
        Me.MulCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MulCol.Size = New System.Drawing.Size(34, 15)
        Me.MulCol.Text = "."
        Me.MulCol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(96, 1)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.Text = "Cols:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MulRow
        '
        Me.MulRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MulRow.AutoSize = True
        Me.MulRow.BackColor = System.Drawing.SystemColors.Control
        Me.MulRow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MulRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.MulRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MulRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MulRow.Location = New System.Drawing.Point(53, 0)
        Me.MulRow.Name = "MulRow"
        Me.MulRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MulRow.Size = New System.Drawing.Size(34, 15)
        Me.MulRow.Text = "."
        Me.MulRow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 1)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.Text = "Rows:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(15, 26)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.Text = "Anno:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MulSel
        '
        Me.MulSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MulSel.AutoSize = True
        Me.MulSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MulSel.BackColor = System.Drawing.SystemColors.Control
        Me.MulSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MulSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MulSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MulSel.Location = New System.Drawing.Point(53, 18)
        Me.MulSel.Name = "MulSel"
        Me.MulSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MulSel.Size = New System.Drawing.Size(34, 23)
        Me.MulSel.Text = "<"
        '
        'MulMak
        '
        Me.MulMak.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MulMak.AutoSize = True
        Me.MulMak.BackColor = System.Drawing.SystemColors.Control
        Me.MulLyo.SetColumnSpan(Me.MulMak, 3)
        Me.MulMak.Cursor = System.Windows.Forms.Cursors.Default
        Me.MulMak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MulMak.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MulMak.Location = New System.Drawing.Point(53, 84)
        Me.MulMak.Name = "MulMak"
        Me.MulMak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MulMak.Size = New System.Drawing.Size(110, 24)
        Me.MulMak.Text = "Create Links"
        '
        'MulCnt
        '
        Me.MulCnt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MulCnt.AutoSize = True
        Me.MulCnt.BackColor = System.Drawing.SystemColors.Control
        Me.MulLyo.SetColumnSpan(Me.MulCnt, 3)
        Me.MulCnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.MulCnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MulCnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MulCnt.Location = New System.Drawing.Point(93, 26)
        Me.MulCnt.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.MulCnt.Name = "MulCnt"
        Me.MulCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MulCnt.Size = New System.Drawing.Size(103, 13)
        Me.MulCnt.Text = "(0) Objects Selected"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(18, 54)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.Text = "Rule:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MulRul
        '
        Me.MulRul.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MulLyo.SetColumnSpan(Me.MulRul, 3)
        Me.MulRul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MulRul.FormattingEnabled = True
        Me.MulRul.Items.AddRange(New Object() {"Contains", "FullMatch", "StartsWith", "EndsWith"})
        Me.MulRul.Location = New System.Drawing.Point(53, 47)
        Me.MulRul.Name = "MulRul"
        Me.MulRul.Size = New System.Drawing.Size(110, 21)
        '
        'SecAnnoLinkMake
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(384, 218)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 200)
        Me.Name = "SecAnnoLinkMake"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "BELSARO Create Annotation Link"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.SprFrm.ResumeLayout(False)
        Me.SprFrm.PerformLayout()
        Me.SprLyo.ResumeLayout(False)
        Me.SprLyo.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.TabSng.ResumeLayout(False)
        Me.TabSng.PerformLayout()
        Me.SngFrm.ResumeLayout(False)
        Me.SngFrm.PerformLayout()
        Me.SngLyo.ResumeLayout(False)
        Me.SngLyo.PerformLayout()
        Me.TabMul.ResumeLayout(False)
        Me.TabMul.PerformLayout()
        Me.MulFrm.ResumeLayout(False)
        Me.MulFrm.PerformLayout()
        Me.MulLyo.ResumeLayout(False)
        Me.MulLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents MulCol As Label
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents SprFrm As GroupBox
    Friend WithEvents SprLyo As TableLayoutPanel
    Public WithEvents XlsSht As Label
    Public WithEvents XlsFil As Label
    Public WithEvents Label6 As Label
    Public WithEvents Label7 As Label
    Friend WithEvents SngFrm As GroupBox
    Friend WithEvents SngLyo As TableLayoutPanel
    Public WithEvents SngMak As Button
    Public WithEvents SngCol As Label
    Public WithEvents SngLb2 As Label
    Friend WithEvents SngNew As RadioButton
    Public WithEvents SngRow As Label
    Public WithEvents SngLb1 As Label
    Public WithEvents SngLb3 As Label
    Friend WithEvents SngTxt As Label
    Friend WithEvents SngExi As RadioButton
    Public WithEvents Label1 As Label
    Friend WithEvents MulFrm As GroupBox
    Friend WithEvents MulLyo As TableLayoutPanel
    Public WithEvents Label3 As Label
    Public WithEvents MulRow As Label
    Public WithEvents Label5 As Label
    Public WithEvents Label10 As Label
    Public WithEvents MulSel As Button
    Public WithEvents MulMak As Button
    Public WithEvents MulCnt As Label
    Public WithEvents Label2 As Label
    Friend WithEvents MulRul As ComboBox
    Friend WithEvents TabCon As TabControlX
    Friend WithEvents TabSng As TabPage
    Friend WithEvents TabMul As TabPage
End Class
