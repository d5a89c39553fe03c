<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecLayerImport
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
        Accept = New System.Windows.Forms.Button()
        PrmFrm = New System.Windows.Forms.GroupBox()
        PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        LblNam = New System.Windows.Forms.Label()
        LayDes = New System.Windows.Forms.ComboBox()
        LayPst = New System.Windows.Forms.ComboBox()
        LayPlt = New System.Windows.Forms.ComboBox()
        LayTrn = New System.Windows.Forms.ComboBox()
        LblOnn = New System.Windows.Forms.Label()
        LblTrn = New System.Windows.Forms.Label()
        LayLwt = New System.Windows.Forms.ComboBox()
        LayLtp = New System.Windows.Forms.ComboBox()
        LayCol = New System.Windows.Forms.ComboBox()
        LayLok = New System.Windows.Forms.ComboBox()
        LayFrz = New System.Windows.Forms.ComboBox()
        LayOnn = New System.Windows.Forms.ComboBox()
        LayNam = New System.Windows.Forms.ComboBox()
        LblPst = New System.Windows.Forms.Label()
        LblFrz = New System.Windows.Forms.Label()
        LblLok = New System.Windows.Forms.Label()
        LblCol = New System.Windows.Forms.Label()
        LblLtp = New System.Windows.Forms.Label()
        LblLwt = New System.Windows.Forms.Label()
        LblPlt = New System.Windows.Forms.Label()
        LblDes = New System.Windows.Forms.Label()
        Cancel = New System.Windows.Forms.Button()
        SprFrm = New System.Windows.Forms.GroupBox()
        SprLyo = New System.Windows.Forms.TableLayoutPanel()
        RefLnk = New System.Windows.Forms.Button()
        TotCols = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        TotRows = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        ProcSheet = New System.Windows.Forms.Label()
        ProcFile = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        ShoHlp = New System.Windows.Forms.Button()
        BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        SprFrm.SuspendLayout()
        SprLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Accept
        ' 
        Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Accept.AutoSize = True
        Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Accept.BackColor = System.Drawing.SystemColors.Control
        Accept.Cursor = System.Windows.Forms.Cursors.Default
        Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Accept.Location = New System.Drawing.Point(3, 3)
        Accept.Name = "Accept"
        Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Accept.Size = New System.Drawing.Size(82, 28)
        Accept.Text = "OK"
        ' 
        ' PrmFrm
        ' 
        PrmFrm.AutoSize = False
        PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        PrmFrm.BackColor = System.Drawing.SystemColors.Control
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        PrmFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        PrmFrm.ForeColor = System.Drawing.SystemColors.ControlText
        PrmFrm.Location = New System.Drawing.Point(3, 68)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        PrmFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        PrmFrm.Size = New System.Drawing.Size(298, 325)
        PrmFrm.Text = "Layer Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        PrmLyo.ColumnCount = 2
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        PrmLyo.Controls.Add(LblNam, 0, 0)
        PrmLyo.Controls.Add(LayDes, 1, 10)
        PrmLyo.Controls.Add(LayPst, 1, 8)
        PrmLyo.Controls.Add(LayPlt, 1, 9)
        PrmLyo.Controls.Add(LayTrn, 1, 7)
        PrmLyo.Controls.Add(LblOnn, 0, 1)
        PrmLyo.Controls.Add(LblTrn, 0, 7)
        PrmLyo.Controls.Add(LayLwt, 1, 6)
        PrmLyo.Controls.Add(LayLtp, 1, 5)
        PrmLyo.Controls.Add(LayCol, 1, 4)
        PrmLyo.Controls.Add(LayLok, 1, 3)
        PrmLyo.Controls.Add(LayFrz, 1, 2)
        PrmLyo.Controls.Add(LayOnn, 1, 1)
        PrmLyo.Controls.Add(LayNam, 1, 0)
        PrmLyo.Controls.Add(LblPst, 0, 8)
        PrmLyo.Controls.Add(LblFrz, 0, 2)
        PrmLyo.Controls.Add(LblLok, 0, 3)
        PrmLyo.Controls.Add(LblCol, 0, 4)
        PrmLyo.Controls.Add(LblLtp, 0, 5)
        PrmLyo.Controls.Add(LblLwt, 0, 6)
        PrmLyo.Controls.Add(LblPlt, 0, 9)
        PrmLyo.Controls.Add(LblDes, 0, 10)
        PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        PrmLyo.Location = New System.Drawing.Point(6, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 11
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        PrmLyo.Size = New System.Drawing.Size(286, 306)
        ' 
        ' LblNam
        ' 
        LblNam.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblNam.AutoSize = True
        LblNam.BackColor = System.Drawing.SystemColors.Control
        LblNam.Cursor = System.Windows.Forms.Cursors.Default
        LblNam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblNam.ForeColor = System.Drawing.SystemColors.ControlText
        LblNam.Location = New System.Drawing.Point(40, 7)
        LblNam.Name = "LblNam"
        LblNam.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblNam.Size = New System.Drawing.Size(38, 13)
        LblNam.Text = "Name:"
        LblNam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LayDes
        ' 
        LayDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayDes.BackColor = System.Drawing.SystemColors.Window
        LayDes.Cursor = System.Windows.Forms.Cursors.Default
        LayDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayDes.ForeColor = System.Drawing.SystemColors.WindowText
        LayDes.Location = New System.Drawing.Point(84, 273)
        LayDes.Name = "LayDes"
        LayDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayDes.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayPst
        ' 
        LayPst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayPst.BackColor = System.Drawing.SystemColors.Window
        LayPst.Cursor = System.Windows.Forms.Cursors.Default
        LayPst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayPst.ForeColor = System.Drawing.SystemColors.WindowText
        LayPst.Location = New System.Drawing.Point(84, 219)
        LayPst.Name = "LayPst"
        LayPst.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayPst.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayPlt
        ' 
        LayPlt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayPlt.BackColor = System.Drawing.SystemColors.Window
        LayPlt.Cursor = System.Windows.Forms.Cursors.Default
        LayPlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayPlt.ForeColor = System.Drawing.SystemColors.WindowText
        LayPlt.Location = New System.Drawing.Point(84, 246)
        LayPlt.Name = "LayPlt"
        LayPlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayPlt.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayTrn
        ' 
        LayTrn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayTrn.BackColor = System.Drawing.SystemColors.Window
        LayTrn.Cursor = System.Windows.Forms.Cursors.Default
        LayTrn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayTrn.ForeColor = System.Drawing.SystemColors.WindowText
        LayTrn.Location = New System.Drawing.Point(84, 192)
        LayTrn.Name = "LayTrn"
        LayTrn.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayTrn.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LblOnn
        ' 
        LblOnn.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblOnn.AutoSize = True
        LblOnn.BackColor = System.Drawing.SystemColors.Control
        LblOnn.Cursor = System.Windows.Forms.Cursors.Default
        LblOnn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblOnn.ForeColor = System.Drawing.SystemColors.ControlText
        LblOnn.Location = New System.Drawing.Point(54, 34)
        LblOnn.Name = "LblOnn"
        LblOnn.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblOnn.Size = New System.Drawing.Size(24, 13)
        LblOnn.Text = "On:"
        LblOnn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblTrn
        ' 
        LblTrn.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblTrn.AutoSize = True
        LblTrn.BackColor = System.Drawing.SystemColors.Control
        LblTrn.Cursor = System.Windows.Forms.Cursors.Default
        LblTrn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblTrn.ForeColor = System.Drawing.SystemColors.ControlText
        LblTrn.Location = New System.Drawing.Point(3, 196)
        LblTrn.Name = "LblTrn"
        LblTrn.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblTrn.Size = New System.Drawing.Size(75, 13)
        LblTrn.Text = "Transparency:"
        LblTrn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LayLwt
        ' 
        LayLwt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayLwt.BackColor = System.Drawing.SystemColors.Window
        LayLwt.Cursor = System.Windows.Forms.Cursors.Default
        LayLwt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayLwt.ForeColor = System.Drawing.SystemColors.WindowText
        LayLwt.Location = New System.Drawing.Point(84, 165)
        LayLwt.Name = "LayLwt"
        LayLwt.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayLwt.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayLtp
        ' 
        LayLtp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayLtp.BackColor = System.Drawing.SystemColors.Window
        LayLtp.Cursor = System.Windows.Forms.Cursors.Default
        LayLtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayLtp.ForeColor = System.Drawing.SystemColors.WindowText
        LayLtp.Location = New System.Drawing.Point(84, 138)
        LayLtp.Name = "LayLtp"
        LayLtp.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayLtp.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayCol
        ' 
        LayCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayCol.BackColor = System.Drawing.SystemColors.Window
        LayCol.Cursor = System.Windows.Forms.Cursors.Default
        LayCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayCol.ForeColor = System.Drawing.SystemColors.WindowText
        LayCol.Location = New System.Drawing.Point(84, 111)
        LayCol.Name = "LayCol"
        LayCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayCol.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayLok
        ' 
        LayLok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayLok.BackColor = System.Drawing.SystemColors.Window
        LayLok.Cursor = System.Windows.Forms.Cursors.Default
        LayLok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayLok.ForeColor = System.Drawing.SystemColors.WindowText
        LayLok.Location = New System.Drawing.Point(84, 84)
        LayLok.Name = "LayLok"
        LayLok.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayLok.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayFrz
        ' 
        LayFrz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayFrz.BackColor = System.Drawing.SystemColors.Window
        LayFrz.Cursor = System.Windows.Forms.Cursors.Default
        LayFrz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayFrz.ForeColor = System.Drawing.SystemColors.WindowText
        LayFrz.Location = New System.Drawing.Point(84, 57)
        LayFrz.Name = "LayFrz"
        LayFrz.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayFrz.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayOnn
        ' 
        LayOnn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayOnn.BackColor = System.Drawing.SystemColors.Window
        LayOnn.Cursor = System.Windows.Forms.Cursors.Default
        LayOnn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayOnn.ForeColor = System.Drawing.SystemColors.WindowText
        LayOnn.Location = New System.Drawing.Point(84, 30)
        LayOnn.Name = "LayOnn"
        LayOnn.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayOnn.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LayNam
        ' 
        LayNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LayNam.BackColor = System.Drawing.SystemColors.Window
        LayNam.Cursor = System.Windows.Forms.Cursors.Default
        LayNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        LayNam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LayNam.ForeColor = System.Drawing.SystemColors.WindowText
        LayNam.Location = New System.Drawing.Point(84, 3)
        LayNam.Name = "LayNam"
        LayNam.RightToLeft = System.Windows.Forms.RightToLeft.No
        LayNam.Size = New System.Drawing.Size(199, 21)
        ' 
        ' LblPst
        ' 
        LblPst.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblPst.AutoSize = True
        LblPst.BackColor = System.Drawing.SystemColors.Control
        LblPst.Cursor = System.Windows.Forms.Cursors.Default
        LblPst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblPst.ForeColor = System.Drawing.SystemColors.ControlText
        LblPst.Location = New System.Drawing.Point(27, 223)
        LblPst.Name = "LblPst"
        LblPst.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblPst.Size = New System.Drawing.Size(51, 13)
        LblPst.Text = "PlotStyle:"
        LblPst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblFrz
        ' 
        LblFrz.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblFrz.AutoSize = True
        LblFrz.BackColor = System.Drawing.SystemColors.Control
        LblFrz.Cursor = System.Windows.Forms.Cursors.Default
        LblFrz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblFrz.ForeColor = System.Drawing.SystemColors.ControlText
        LblFrz.Location = New System.Drawing.Point(36, 61)
        LblFrz.Name = "LblFrz"
        LblFrz.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblFrz.Size = New System.Drawing.Size(42, 13)
        LblFrz.Text = "Freeze:"
        LblFrz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblLok
        ' 
        LblLok.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblLok.AutoSize = True
        LblLok.BackColor = System.Drawing.SystemColors.Control
        LblLok.Cursor = System.Windows.Forms.Cursors.Default
        LblLok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblLok.ForeColor = System.Drawing.SystemColors.ControlText
        LblLok.Location = New System.Drawing.Point(44, 88)
        LblLok.Name = "LblLok"
        LblLok.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblLok.Size = New System.Drawing.Size(34, 13)
        LblLok.Text = "Lock:"
        LblLok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblCol
        ' 
        LblCol.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblCol.AutoSize = True
        LblCol.BackColor = System.Drawing.SystemColors.Control
        LblCol.Cursor = System.Windows.Forms.Cursors.Default
        LblCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblCol.ForeColor = System.Drawing.SystemColors.ControlText
        LblCol.Location = New System.Drawing.Point(44, 115)
        LblCol.Name = "LblCol"
        LblCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblCol.Size = New System.Drawing.Size(34, 13)
        LblCol.Text = "Color:"
        LblCol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblLtp
        ' 
        LblLtp.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblLtp.AutoSize = True
        LblLtp.BackColor = System.Drawing.SystemColors.Control
        LblLtp.Cursor = System.Windows.Forms.Cursors.Default
        LblLtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblLtp.ForeColor = System.Drawing.SystemColors.ControlText
        LblLtp.Location = New System.Drawing.Point(28, 142)
        LblLtp.Name = "LblLtp"
        LblLtp.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblLtp.Size = New System.Drawing.Size(50, 13)
        LblLtp.Text = "Linetype:"
        LblLtp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblLwt
        ' 
        LblLwt.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblLwt.AutoSize = True
        LblLwt.BackColor = System.Drawing.SystemColors.Control
        LblLwt.Cursor = System.Windows.Forms.Cursors.Default
        LblLwt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblLwt.ForeColor = System.Drawing.SystemColors.ControlText
        LblLwt.Location = New System.Drawing.Point(17, 169)
        LblLwt.Name = "LblLwt"
        LblLwt.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblLwt.Size = New System.Drawing.Size(61, 13)
        LblLwt.Text = "Lineweight:"
        LblLwt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblPlt
        ' 
        LblPlt.Anchor = System.Windows.Forms.AnchorStyles.Right
        LblPlt.AutoSize = True
        LblPlt.BackColor = System.Drawing.SystemColors.Control
        LblPlt.Cursor = System.Windows.Forms.Cursors.Default
        LblPlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblPlt.ForeColor = System.Drawing.SystemColors.ControlText
        LblPlt.Location = New System.Drawing.Point(50, 250)
        LblPlt.Name = "LblPlt"
        LblPlt.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblPlt.Size = New System.Drawing.Size(28, 13)
        LblPlt.Text = "Plot:"
        LblPlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' LblDes
        ' 
        LblDes.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Top
        LblDes.AutoSize = True
        LblDes.BackColor = System.Drawing.SystemColors.Control
        LblDes.Cursor = System.Windows.Forms.Cursors.Default
        LblDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        LblDes.ForeColor = System.Drawing.SystemColors.ControlText
        LblDes.Location = New System.Drawing.Point(15, 276)
        LblDes.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        LblDes.Name = "LblDes"
        LblDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblDes.Size = New System.Drawing.Size(63, 13)
        LblDes.Text = "Description:"
        LblDes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Cancel.AutoSize = True
        Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Cancel.BackColor = System.Drawing.SystemColors.Control
        Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Cancel.Location = New System.Drawing.Point(91, 3)
        Cancel.Name = "Cancel"
        Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Cancel.Size = New System.Drawing.Size(82, 28)
        Cancel.Text = "Cancel"
        ' 
        ' SprFrm
        ' 
        SprFrm.AutoSize = False
        SprFrm.BackColor = System.Drawing.SystemColors.Control
        SprFrm.Controls.Add(SprLyo)
        SprFrm.Dock = System.Windows.Forms.DockStyle.Fill
        SprFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        SprFrm.ForeColor = System.Drawing.SystemColors.ControlText
        SprFrm.Location = New System.Drawing.Point(3, 3)
        SprFrm.Name = "SprFrm"
        SprFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        SprFrm.Size = New System.Drawing.Size(298, 59)
        SprFrm.Text = "Active Spreadsheet"
        ' 
        ' SprLyo
        ' 
        SprLyo.AutoSize = True
        SprLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        SprLyo.ColumnCount = 7
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40F))
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40F))
        SprLyo.Controls.Add(RefLnk, 0, 0)
        SprLyo.Controls.Add(TotCols, 6, 1)
        SprLyo.Controls.Add(Label9, 5, 1)
        SprLyo.Controls.Add(TotRows, 4, 1)
        SprLyo.Controls.Add(Label8, 3, 1)
        SprLyo.Controls.Add(ProcSheet, 2, 1)
        SprLyo.Controls.Add(ProcFile, 2, 0)
        SprLyo.Controls.Add(Label6, 1, 1)
        SprLyo.Controls.Add(Label7, 1, 0)
        SprLyo.Dock = System.Windows.Forms.DockStyle.Fill
        SprLyo.Location = New System.Drawing.Point(3, 16)
        SprLyo.Name = "SprLyo"
        SprLyo.RowCount = 2
        SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F))
        SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F))
        SprLyo.Size = New System.Drawing.Size(292, 40)
        ' 
        ' RefLnk
        ' 
        RefLnk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        RefLnk.AutoSize = True
        RefLnk.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        RefLnk.BackColor = System.Drawing.SystemColors.Control
        RefLnk.Cursor = System.Windows.Forms.Cursors.Default
        RefLnk.Font = New System.Drawing.Font("Wingdings", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(2))
        RefLnk.ForeColor = System.Drawing.SystemColors.ControlText
        RefLnk.Location = New System.Drawing.Point(3, 3)
        RefLnk.Name = "RefLnk"
        RefLnk.RightToLeft = System.Windows.Forms.RightToLeft.No
        SprLyo.SetRowSpan(RefLnk, 2)
        RefLnk.Size = New System.Drawing.Size(35, 34)
        RefLnk.Text = "ü"
        ' 
        ' TotCols
        ' 
        TotCols.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TotCols.AutoSize = True
        TotCols.BackColor = System.Drawing.SystemColors.Control
        TotCols.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TotCols.Cursor = System.Windows.Forms.Cursors.Default
        TotCols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        TotCols.ForeColor = System.Drawing.SystemColors.ControlText
        TotCols.Location = New System.Drawing.Point(255, 22)
        TotCols.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TotCols.Name = "TotCols"
        TotCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        TotCols.Size = New System.Drawing.Size(34, 15)
        TotCols.Text = "."
        ' 
        ' Label9
        ' 
        Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label9.AutoSize = True
        Label9.BackColor = System.Drawing.SystemColors.Control
        Label9.Cursor = System.Windows.Forms.Cursors.Default
        Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Label9.Location = New System.Drawing.Point(219, 23)
        Label9.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Label9.Name = "Label9"
        Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label9.Size = New System.Drawing.Size(30, 13)
        Label9.Text = "Cols:"
        Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        ' 
        ' TotRows
        ' 
        TotRows.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TotRows.AutoSize = True
        TotRows.BackColor = System.Drawing.SystemColors.Control
        TotRows.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TotRows.Cursor = System.Windows.Forms.Cursors.Default
        TotRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        TotRows.ForeColor = System.Drawing.SystemColors.ControlText
        TotRows.Location = New System.Drawing.Point(179, 22)
        TotRows.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        TotRows.Name = "TotRows"
        TotRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        TotRows.Size = New System.Drawing.Size(34, 15)
        TotRows.Text = "."
        ' 
        ' Label8
        ' 
        Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label8.AutoSize = True
        Label8.BackColor = System.Drawing.SystemColors.Control
        Label8.Cursor = System.Windows.Forms.Cursors.Default
        Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Label8.Location = New System.Drawing.Point(136, 23)
        Label8.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Label8.Name = "Label8"
        Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label8.Size = New System.Drawing.Size(37, 13)
        Label8.Text = "Rows:"
        Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        ' 
        ' ProcSheet
        ' 
        ProcSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ProcSheet.AutoSize = True
        ProcSheet.BackColor = System.Drawing.SystemColors.Control
        ProcSheet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ProcSheet.Cursor = System.Windows.Forms.Cursors.Default
        ProcSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        ProcSheet.ForeColor = System.Drawing.SystemColors.ControlText
        ProcSheet.Location = New System.Drawing.Point(88, 22)
        ProcSheet.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        ProcSheet.Name = "ProcSheet"
        ProcSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        ProcSheet.Size = New System.Drawing.Size(42, 15)
        ProcSheet.Text = "."
        ' 
        ' ProcFile
        ' 
        ProcFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ProcFile.AutoSize = True
        ProcFile.BackColor = System.Drawing.SystemColors.Control
        ProcFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SprLyo.SetColumnSpan(ProcFile, 5)
        ProcFile.Cursor = System.Windows.Forms.Cursors.Default
        ProcFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        ProcFile.ForeColor = System.Drawing.SystemColors.ControlText
        ProcFile.Location = New System.Drawing.Point(88, 2)
        ProcFile.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        ProcFile.Name = "ProcFile"
        ProcFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        ProcFile.Size = New System.Drawing.Size(201, 15)
        ProcFile.Text = "."
        ' 
        ' Label6
        ' 
        Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label6.AutoSize = True
        Label6.BackColor = System.Drawing.SystemColors.Control
        Label6.Cursor = System.Windows.Forms.Cursors.Default
        Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Label6.Location = New System.Drawing.Point(44, 23)
        Label6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Label6.Name = "Label6"
        Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label6.Size = New System.Drawing.Size(38, 13)
        Label6.Text = "Sheet:"
        Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        ' 
        ' Label7
        ' 
        Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label7.AutoSize = True
        Label7.BackColor = System.Drawing.SystemColors.Control
        Label7.Cursor = System.Windows.Forms.Cursors.Default
        Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Label7.Location = New System.Drawing.Point(56, 3)
        Label7.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Label7.Name = "Label7"
        Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label7.Size = New System.Drawing.Size(26, 13)
        Label7.Text = "File:"
        Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ShoHlp.AutoSize = True
        ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        ShoHlp.BackColor = System.Drawing.SystemColors.Control
        ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F)
        ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        ShoHlp.Location = New System.Drawing.Point(179, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
        ShoHlp.Size = New System.Drawing.Size(82, 28)
        ShoHlp.Text = "Help"
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New System.Drawing.Point(20, 399)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        BtnLyo.Size = New System.Drawing.Size(264, 34)
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BtnLyo, 0, 2)
        FrmLyo.Controls.Add(SprFrm, 0, 0)
        FrmLyo.Controls.Add(PrmFrm, 0, 1)
        FrmLyo.AutoSize = True
        FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        FrmLyo.Location = New System.Drawing.Point(0, 0)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 3
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.Size = New System.Drawing.Size(304, 436)
        ' 
        ' SecLayerImport
        ' 
        AcceptButton = Accept
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        CancelButton = Cancel
        ClientSize = New System.Drawing.Size(304, 436)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New System.Drawing.Size(320, 475)
        Name = "SecLayerImport"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "BELSARO Layer Import"
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        SprFrm.ResumeLayout(False)
        SprFrm.PerformLayout()
        SprLyo.ResumeLayout(False)
        SprLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        ResumeLayout(False)
    End Sub

    Public WithEvents Accept As Button
	Public WithEvents PrmFrm As GroupBox
	Public WithEvents LayNam As ComboBox
	Public WithEvents LayOnn As ComboBox
	Public WithEvents LayFrz As ComboBox
	Public WithEvents LayLok As ComboBox
	Public WithEvents LayCol As ComboBox
	Public WithEvents LayLtp As ComboBox
	Public WithEvents LayLwt As ComboBox
	Public WithEvents LayDes As ComboBox
	Public WithEvents LayPlt As ComboBox
	Public WithEvents LblNam As Label
	Public WithEvents LblOnn As Label
	Public WithEvents LblFrz As Label
	Public WithEvents LblLok As Label
	Public WithEvents LblCol As Label
	Public WithEvents LblLtp As Label
	Public WithEvents LblLwt As Label
	Public WithEvents LblDes As Label
	Public WithEvents LblPlt As Label
	Public WithEvents Cancel As Button
	Public WithEvents SprFrm As GroupBox
	Public WithEvents RefLnk As Button
	Public WithEvents Label6 As Label
	Public WithEvents Label7 As Label
	Public WithEvents ProcFile As Label
	Public WithEvents ProcSheet As Label
	Public WithEvents Label8 As Label
	Public WithEvents TotRows As Label
	Public WithEvents Label9 As Label
	Public WithEvents TotCols As Label
	Public WithEvents ShoHlp As Button
	Friend WithEvents PrmLyo As TableLayoutPanel
	Public WithEvents LblTrn As Label
	Public WithEvents LblPst As Label
	Public WithEvents LayTrn As ComboBox
	Public WithEvents LayPst As ComboBox
	Friend WithEvents BtnLyo As TableLayoutPanel
	Friend WithEvents FrmLyo As TableLayoutPanel
	Friend WithEvents SprLyo As TableLayoutPanel
End Class
