Partial Class PriStyleMan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LayByLinWgt = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PolyThinFac = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PolyMedFac = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PolyThickFac = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.HeadThinLay = New System.Windows.Forms.Label()
        Me.PolyThinLay = New System.Windows.Forms.TextBox()
        Me.PolyMedLay = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.SftFrm = New System.Windows.Forms.GroupBox()
        Me.ShtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShiftPnts = New System.Windows.Forms.TextBox()
        Me.ShiftPntLabel = New System.Windows.Forms.Label()
        Me.ShiftChars = New System.Windows.Forms.TextBox()
        Me.ShiftCharLabel = New System.Windows.Forms.Label()
        Me.ShiftBypass = New System.Windows.Forms.CheckBox()
        Me.InsLayer = New System.Windows.Forms.TextBox()
        Me.LinFrm = New System.Windows.Forms.GroupBox()
        Me.LinLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PolyThickLay = New System.Windows.Forms.TextBox()
        Me.PolyHairLay = New System.Windows.Forms.TextBox()
        Me.HeadMedLay = New System.Windows.Forms.Label()
        Me.HeadThickLay = New System.Windows.Forms.Label()
        Me.DrawLine = New System.Windows.Forms.RadioButton()
        Me.DrawPoly = New System.Windows.Forms.RadioButton()
        Me.HeadHairLay = New System.Windows.Forms.Label()
        Me.StyFrm = New System.Windows.Forms.GroupBox()
        Me.StyLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.StyDel = New System.Windows.Forms.Button()
        Me.StySav = New System.Windows.Forms.Button()
        Me.StyLst = New System.Windows.Forms.ListBox()
        Me.WrapDist = New System.Windows.Forms.TextBox()
        Me.WrapDistPick = New System.Windows.Forms.Button()
        Me.WrapGapPick = New System.Windows.Forms.Button()
        Me.WrapGapLbl = New System.Windows.Forms.Label()
        Me.WrapGap = New System.Windows.Forms.TextBox()
        Me.InsFrm = New System.Windows.Forms.GroupBox()
        Me.InsLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.InsSelect = New System.Windows.Forms.Button()
        Me.BakFrm = New System.Windows.Forms.GroupBox()
        Me.BakLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BordWidth = New System.Windows.Forms.TextBox()
        Me.BkgdColor = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.WrapCols = New System.Windows.Forms.CheckBox()
        Me.ColFrm = New System.Windows.Forms.GroupBox()
        Me.ColLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.WrapDistLbl = New System.Windows.Forms.Label()
        Me.FillByLayer = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LineLayer = New System.Windows.Forms.TextBox()
        Me.LineByLayer = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextLayer = New System.Windows.Forms.TextBox()
        Me.TextByLayer = New System.Windows.Forms.CheckBox()
        Me.TextOvrCol = New System.Windows.Forms.TextBox()
        Me.SizFrm = New System.Windows.Forms.GroupBox()
        Me.SizLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FntPadPt = New System.Windows.Forms.TextBox()
        Me.FntScale = New System.Windows.Forms.TextBox()
        Me.PntScale = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.FillOvrCol = New System.Windows.Forms.TextBox()
        Me.FntFrm = New System.Windows.Forms.GroupBox()
        Me.FntLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FntColBoldItalic = New System.Windows.Forms.TextBox()
        Me.FntColBold = New System.Windows.Forms.TextBox()
        Me.FntColItalic = New System.Windows.Forms.TextBox()
        Me.FntColNormal = New System.Windows.Forms.TextBox()
        Me.FntLayBoldItalic = New System.Windows.Forms.ComboBox()
        Me.FntLayBold = New System.Windows.Forms.ComboBox()
        Me.FntLayItalic = New System.Windows.Forms.ComboBox()
        Me.FntLayNormal = New System.Windows.Forms.ComboBox()
        Me.FntOvrBoldItalic = New System.Windows.Forms.ComboBox()
        Me.FntOvrBold = New System.Windows.Forms.ComboBox()
        Me.FntOvrItalic = New System.Windows.Forms.ComboBox()
        Me.FntOvrNormal = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LineOvrCol = New System.Windows.Forms.TextBox()
        Me.CellBord = New System.Windows.Forms.CheckBox()
        Me.FillData = New System.Windows.Forms.CheckBox()
        Me.ExcelGrid = New System.Windows.Forms.CheckBox()
        Me.FontProp = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProFrm = New System.Windows.Forms.GroupBox()
        Me.ProLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ImgMax = New System.Windows.Forms.RadioButton()
        Me.ImgCur = New System.Windows.Forms.RadioButton()
        Me.ProcImages = New System.Windows.Forms.CheckBox()
        Me.ProcControls = New System.Windows.Forms.CheckBox()
        Me.ProcShapes = New System.Windows.Forms.CheckBox()
        Me.ProcCharts = New System.Windows.Forms.CheckBox()
        Me.LayFrm = New System.Windows.Forms.GroupBox()
        Me.LayLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FillLayer = New System.Windows.Forms.TextBox()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MidLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.StrLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StaLab = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SftFrm.SuspendLayout()
        Me.ShtLyo.SuspendLayout()
        Me.LinFrm.SuspendLayout()
        Me.LinLyo.SuspendLayout()
        Me.StyFrm.SuspendLayout()
        Me.StyLyo.SuspendLayout()
        Me.InsFrm.SuspendLayout()
        Me.InsLyo.SuspendLayout()
        Me.BakFrm.SuspendLayout()
        Me.BakLyo.SuspendLayout()
        Me.ColFrm.SuspendLayout()
        Me.ColLyo.SuspendLayout()
        Me.SizFrm.SuspendLayout()
        Me.SizLyo.SuspendLayout()
        Me.FntFrm.SuspendLayout()
        Me.FntLyo.SuspendLayout()
        Me.ProFrm.SuspendLayout()
        Me.ProLyo.SuspendLayout()
        Me.LayFrm.SuspendLayout()
        Me.LayLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.MidLyo.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayByLinWgt
        '
        Me.LayByLinWgt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LayByLinWgt.AutoSize = True
        Me.LayByLinWgt.BackColor = System.Drawing.SystemColors.Control
        Me.LinLyo.SetColumnSpan(Me.LayByLinWgt, 3)
        Me.LayByLinWgt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LayByLinWgt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LayByLinWgt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LayByLinWgt.Location = New System.Drawing.Point(3, 137)
        Me.LayByLinWgt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LayByLinWgt.Name = "LayByLinWgt"
        Me.LayByLinWgt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LayByLinWgt.Size = New System.Drawing.Size(127, 18)
        Me.LayByLinWgt.Text = "Layer By Lineweight"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(37, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(31, 13)
        Me.Label22.Text = "Thin:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PolyThinFac
        '
        Me.PolyThinFac.AcceptsReturn = True
        Me.PolyThinFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyThinFac.BackColor = System.Drawing.SystemColors.Window
        Me.PolyThinFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyThinFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyThinFac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyThinFac.Location = New System.Drawing.Point(74, 65)
        Me.PolyThinFac.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyThinFac.MaxLength = 0
        Me.PolyThinFac.Name = "PolyThinFac"
        Me.PolyThinFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyThinFac.Size = New System.Drawing.Size(60, 20)
        Me.PolyThinFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.LinLyo.SetColumnSpan(Me.Label23, 2)
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(21, 47)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(112, 13)
        Me.Label23.Text = "Polyline Width Factors"
        '
        'PolyMedFac
        '
        Me.PolyMedFac.AcceptsReturn = True
        Me.PolyMedFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyMedFac.BackColor = System.Drawing.SystemColors.Window
        Me.PolyMedFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyMedFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyMedFac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyMedFac.Location = New System.Drawing.Point(74, 89)
        Me.PolyMedFac.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyMedFac.MaxLength = 0
        Me.PolyMedFac.Name = "PolyMedFac"
        Me.PolyMedFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyMedFac.Size = New System.Drawing.Size(60, 20)
        Me.PolyMedFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(21, 92)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(47, 13)
        Me.Label24.Text = "Medium:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PolyThickFac
        '
        Me.PolyThickFac.AcceptsReturn = True
        Me.PolyThickFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyThickFac.BackColor = System.Drawing.SystemColors.Window
        Me.PolyThickFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyThickFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyThickFac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyThickFac.Location = New System.Drawing.Point(74, 113)
        Me.PolyThickFac.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyThickFac.MaxLength = 0
        Me.PolyThickFac.Name = "PolyThickFac"
        Me.PolyThickFac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyThickFac.Size = New System.Drawing.Size(60, 20)
        Me.PolyThickFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(31, 116)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.Text = "Thick:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HeadThinLay
        '
        Me.HeadThinLay.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HeadThinLay.AutoSize = True
        Me.HeadThinLay.BackColor = System.Drawing.SystemColors.Control
        Me.HeadThinLay.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeadThinLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HeadThinLay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeadThinLay.Location = New System.Drawing.Point(37, 186)
        Me.HeadThinLay.Name = "HeadThinLay"
        Me.HeadThinLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeadThinLay.Size = New System.Drawing.Size(31, 13)
        Me.HeadThinLay.Text = "Thin:"
        Me.HeadThinLay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PolyThinLay
        '
        Me.PolyThinLay.AcceptsReturn = True
        Me.PolyThinLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyThinLay.BackColor = System.Drawing.SystemColors.Window
        Me.PolyThinLay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyThinLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyThinLay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyThinLay.Location = New System.Drawing.Point(74, 183)
        Me.PolyThinLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyThinLay.MaxLength = 0
        Me.PolyThinLay.Name = "PolyThinLay"
        Me.PolyThinLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyThinLay.Size = New System.Drawing.Size(60, 20)
        '
        'PolyMedLay
        '
        Me.PolyMedLay.AcceptsReturn = True
        Me.PolyMedLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyMedLay.BackColor = System.Drawing.SystemColors.Window
        Me.PolyMedLay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyMedLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyMedLay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyMedLay.Location = New System.Drawing.Point(74, 207)
        Me.PolyMedLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyMedLay.MaxLength = 0
        Me.PolyMedLay.Name = "PolyMedLay"
        Me.PolyMedLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyMedLay.Size = New System.Drawing.Size(60, 20)
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(3, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(36, 13)
        Me.Label28.Text = "Layer:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SftFrm
        '
        Me.SftFrm.AutoSize = False
        Me.SftFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SftFrm.BackColor = System.Drawing.SystemColors.Control
        Me.SftFrm.Controls.Add(Me.ShtLyo)
        Me.SftFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SftFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SftFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SftFrm.Location = New System.Drawing.Point(3, 301)
        Me.SftFrm.Name = "SftFrm"
        Me.SftFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SftFrm.Size = New System.Drawing.Size(419, 43)
        Me.SftFrm.Text = "Shift Characters"
        '
        'ShtLyo
        '
        Me.ShtLyo.AutoSize = True
        Me.ShtLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShtLyo.ColumnCount = 5
        Me.ShtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShtLyo.Controls.Add(Me.ShiftPnts, 4, 0)
        Me.ShtLyo.Controls.Add(Me.ShiftPntLabel, 3, 0)
        Me.ShtLyo.Controls.Add(Me.ShiftChars, 2, 0)
        Me.ShtLyo.Controls.Add(Me.ShiftCharLabel, 1, 0)
        Me.ShtLyo.Controls.Add(Me.ShiftBypass, 0, 0)
        Me.ShtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShtLyo.Location = New System.Drawing.Point(3, 16)
        Me.ShtLyo.Name = "ShtLyo"
        Me.ShtLyo.RowCount = 1
        Me.ShtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShtLyo.Size = New System.Drawing.Size(413, 24)
        '
        'ShiftPnts
        '
        Me.ShiftPnts.AcceptsReturn = True
        Me.ShiftPnts.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShiftPnts.BackColor = System.Drawing.SystemColors.Window
        Me.ShiftPnts.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShiftPnts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShiftPnts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ShiftPnts.Location = New System.Drawing.Point(374, 2)
        Me.ShiftPnts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShiftPnts.MaxLength = 0
        Me.ShiftPnts.Name = "ShiftPnts"
        Me.ShiftPnts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShiftPnts.Size = New System.Drawing.Size(36, 20)
        Me.ShiftPnts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ShiftPntLabel
        '
        Me.ShiftPntLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ShiftPntLabel.AutoSize = True
        Me.ShiftPntLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ShiftPntLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShiftPntLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShiftPntLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShiftPntLabel.Location = New System.Drawing.Point(329, 5)
        Me.ShiftPntLabel.Name = "ShiftPntLabel"
        Me.ShiftPntLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShiftPntLabel.Size = New System.Drawing.Size(39, 13)
        Me.ShiftPntLabel.Text = "Points:"
        '
        'ShiftChars
        '
        Me.ShiftChars.AcceptsReturn = True
        Me.ShiftChars.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShiftChars.BackColor = System.Drawing.SystemColors.Window
        Me.ShiftChars.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShiftChars.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShiftChars.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ShiftChars.Location = New System.Drawing.Point(118, 2)
        Me.ShiftChars.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShiftChars.MaxLength = 0
        Me.ShiftChars.Name = "ShiftChars"
        Me.ShiftChars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShiftChars.Size = New System.Drawing.Size(205, 20)
        '
        'ShiftCharLabel
        '
        Me.ShiftCharLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ShiftCharLabel.AutoSize = True
        Me.ShiftCharLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ShiftCharLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShiftCharLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShiftCharLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShiftCharLabel.Location = New System.Drawing.Point(75, 5)
        Me.ShiftCharLabel.Name = "ShiftCharLabel"
        Me.ShiftCharLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShiftCharLabel.Size = New System.Drawing.Size(37, 13)
        Me.ShiftCharLabel.Text = "Chars:"
        Me.ShiftCharLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShiftBypass
        '
        Me.ShiftBypass.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ShiftBypass.AutoSize = True
        Me.ShiftBypass.BackColor = System.Drawing.SystemColors.Control
        Me.ShiftBypass.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShiftBypass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShiftBypass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShiftBypass.Location = New System.Drawing.Point(3, 3)
        Me.ShiftBypass.Name = "ShiftBypass"
        Me.ShiftBypass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShiftBypass.Size = New System.Drawing.Size(66, 18)
        Me.ShiftBypass.Text = "Bypass"
        '
        'InsLayer
        '
        Me.InsLayer.AcceptsReturn = True
        Me.InsLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InsLayer.BackColor = System.Drawing.SystemColors.Window
        Me.InsLayer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InsLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InsLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InsLayer.Location = New System.Drawing.Point(45, 3)
        Me.InsLayer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InsLayer.MaxLength = 0
        Me.InsLayer.Name = "InsLayer"
        Me.InsLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InsLayer.Size = New System.Drawing.Size(296, 20)
        '
        'LinFrm
        '
        Me.LinFrm.AutoSize = False
        Me.LinFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LinFrm.BackColor = System.Drawing.SystemColors.Control
        Me.LinFrm.Controls.Add(Me.LinLyo)
        Me.LinFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LinFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LinFrm.Location = New System.Drawing.Point(3, 228)
        Me.LinFrm.Name = "LinFrm"
        Me.LinFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LinFrm.Size = New System.Drawing.Size(143, 272)
        Me.LinFrm.Text = "Linework Options"
        '
        'LinLyo
        '
        Me.LinLyo.AutoSize = True
        Me.LinLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LinLyo.ColumnCount = 3
        Me.LinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.LinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LinLyo.Controls.Add(Me.PolyThickLay, 2, 10)
        Me.LinLyo.Controls.Add(Me.PolyMedLay, 2, 9)
        Me.LinLyo.Controls.Add(Me.PolyThinLay, 2, 8)
        Me.LinLyo.Controls.Add(Me.PolyThickFac, 2, 5)
        Me.LinLyo.Controls.Add(Me.PolyMedFac, 2, 4)
        Me.LinLyo.Controls.Add(Me.PolyThinFac, 2, 3)
        Me.LinLyo.Controls.Add(Me.PolyHairLay, 2, 7)
        Me.LinLyo.Controls.Add(Me.Label22, 1, 3)
        Me.LinLyo.Controls.Add(Me.LayByLinWgt, 0, 6)
        Me.LinLyo.Controls.Add(Me.Label24, 1, 4)
        Me.LinLyo.Controls.Add(Me.HeadThinLay, 1, 8)
        Me.LinLyo.Controls.Add(Me.Label25, 1, 5)
        Me.LinLyo.Controls.Add(Me.HeadMedLay, 1, 9)
        Me.LinLyo.Controls.Add(Me.HeadThickLay, 1, 10)
        Me.LinLyo.Controls.Add(Me.DrawLine, 0, 0)
        Me.LinLyo.Controls.Add(Me.DrawPoly, 0, 1)
        Me.LinLyo.Controls.Add(Me.Label23, 1, 2)
        Me.LinLyo.Controls.Add(Me.HeadHairLay, 1, 7)
        Me.LinLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinLyo.Location = New System.Drawing.Point(3, 16)
        Me.LinLyo.Name = "LinLyo"
        Me.LinLyo.RowCount = 11
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LinLyo.Size = New System.Drawing.Size(137, 253)
        '
        'PolyThickLay
        '
        Me.PolyThickLay.AcceptsReturn = True
        Me.PolyThickLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyThickLay.BackColor = System.Drawing.SystemColors.Window
        Me.PolyThickLay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyThickLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyThickLay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyThickLay.Location = New System.Drawing.Point(74, 231)
        Me.PolyThickLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyThickLay.MaxLength = 0
        Me.PolyThickLay.Name = "PolyThickLay"
        Me.PolyThickLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyThickLay.Size = New System.Drawing.Size(60, 20)
        '
        'PolyHairLay
        '
        Me.PolyHairLay.AcceptsReturn = True
        Me.PolyHairLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PolyHairLay.BackColor = System.Drawing.SystemColors.Window
        Me.PolyHairLay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PolyHairLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PolyHairLay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PolyHairLay.Location = New System.Drawing.Point(74, 159)
        Me.PolyHairLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PolyHairLay.MaxLength = 0
        Me.PolyHairLay.Name = "PolyHairLay"
        Me.PolyHairLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PolyHairLay.Size = New System.Drawing.Size(60, 20)
        '
        'HeadMedLay
        '
        Me.HeadMedLay.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HeadMedLay.AutoSize = True
        Me.HeadMedLay.BackColor = System.Drawing.SystemColors.Control
        Me.HeadMedLay.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeadMedLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HeadMedLay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeadMedLay.Location = New System.Drawing.Point(21, 210)
        Me.HeadMedLay.Name = "HeadMedLay"
        Me.HeadMedLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeadMedLay.Size = New System.Drawing.Size(47, 13)
        Me.HeadMedLay.Text = "Medium:"
        Me.HeadMedLay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HeadThickLay
        '
        Me.HeadThickLay.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HeadThickLay.AutoSize = True
        Me.HeadThickLay.BackColor = System.Drawing.SystemColors.Control
        Me.HeadThickLay.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeadThickLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HeadThickLay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeadThickLay.Location = New System.Drawing.Point(31, 234)
        Me.HeadThickLay.Name = "HeadThickLay"
        Me.HeadThickLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeadThickLay.Size = New System.Drawing.Size(37, 13)
        Me.HeadThickLay.Text = "Thick:"
        Me.HeadThickLay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DrawLine
        '
        Me.DrawLine.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DrawLine.AutoSize = True
        Me.LinLyo.SetColumnSpan(Me.DrawLine, 3)
        Me.DrawLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DrawLine.Location = New System.Drawing.Point(3, 2)
        Me.DrawLine.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrawLine.Name = "DrawLine"
        Me.DrawLine.Size = New System.Drawing.Size(118, 18)
        Me.DrawLine.Tag = "NG,NP"
        Me.DrawLine.Text = "Draw Line Objects"
        '
        'DrawPoly
        '
        Me.DrawPoly.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DrawPoly.AutoSize = True
        Me.LinLyo.SetColumnSpan(Me.DrawPoly, 3)
        Me.DrawPoly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DrawPoly.Location = New System.Drawing.Point(3, 24)
        Me.DrawPoly.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrawPoly.Name = "DrawPoly"
        Me.DrawPoly.Size = New System.Drawing.Size(131, 18)
        Me.DrawPoly.Tag = "NG,NP"
        Me.DrawPoly.Text = "Draw Plines w/Width"
        '
        'HeadHairLay
        '
        Me.HeadHairLay.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HeadHairLay.AutoSize = True
        Me.HeadHairLay.BackColor = System.Drawing.SystemColors.Control
        Me.HeadHairLay.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeadHairLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HeadHairLay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeadHairLay.Location = New System.Drawing.Point(23, 162)
        Me.HeadHairLay.Name = "HeadHairLay"
        Me.HeadHairLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeadHairLay.Size = New System.Drawing.Size(45, 13)
        Me.HeadHairLay.Text = "Hairline:"
        Me.HeadHairLay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StyFrm
        '
        Me.StyFrm.AutoSize = True
        Me.StyFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StyFrm.BackColor = System.Drawing.SystemColors.Control
        Me.StyFrm.Controls.Add(Me.StyLyo)
        Me.StyFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StyFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StyFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StyFrm.Location = New System.Drawing.Point(3, 3)
        Me.StyFrm.Name = "StyFrm"
        Me.StyFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StyFrm.Size = New System.Drawing.Size(196, 507)
        Me.StyFrm.Text = "Styles"
        '
        'StyLyo
        '
        Me.StyLyo.AutoSize = True
        Me.StyLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StyLyo.ColumnCount = 3
        Me.StyLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.StyLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.StyLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.StyLyo.Controls.Add(Me.ShoHlp, 2, 1)
        Me.StyLyo.Controls.Add(Me.StyDel, 1, 1)
        Me.StyLyo.Controls.Add(Me.StySav, 0, 1)
        Me.StyLyo.Controls.Add(Me.StyLst, 0, 0)
        Me.StyLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StyLyo.Location = New System.Drawing.Point(3, 16)
        Me.StyLyo.Name = "StyLyo"
        Me.StyLyo.RowCount = 2
        Me.StyLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.StyLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.StyLyo.Size = New System.Drawing.Size(190, 488)
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(129, 462)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShoHlp.Size = New System.Drawing.Size(58, 25)
        Me.ShoHlp.Text = "Help"
        '
        'StyDel
        '
        Me.StyDel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StyDel.AutoSize = True
        Me.StyDel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StyDel.BackColor = System.Drawing.SystemColors.Control
        Me.StyDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.StyDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StyDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StyDel.Location = New System.Drawing.Point(66, 462)
        Me.StyDel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.StyDel.Name = "StyDel"
        Me.StyDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StyDel.Size = New System.Drawing.Size(57, 25)
        Me.StyDel.Text = "Delete"
        '
        'StySav
        '
        Me.StySav.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StySav.AutoSize = True
        Me.StySav.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StySav.BackColor = System.Drawing.SystemColors.Control
        Me.StySav.Cursor = System.Windows.Forms.Cursors.Default
        Me.StySav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StySav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StySav.Location = New System.Drawing.Point(3, 462)
        Me.StySav.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.StySav.Name = "StySav"
        Me.StySav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StySav.Size = New System.Drawing.Size(57, 25)
        Me.StySav.Text = "Save ..."
        '
        'StyLst
        '
        Me.StyLst.BackColor = System.Drawing.SystemColors.Window
        Me.StyLyo.SetColumnSpan(Me.StyLst, 3)
        Me.StyLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.StyLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StyLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StyLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StyLst.Location = New System.Drawing.Point(3, 3)
        Me.StyLst.Name = "StyLst"
        Me.StyLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StyLst.Size = New System.Drawing.Size(184, 455)
        Me.StyLst.Sorted = True
        Me.StyLst.Tag = ""
        '
        'WrapDist
        '
        Me.WrapDist.AcceptsReturn = True
        Me.WrapDist.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WrapDist.BackColor = System.Drawing.SystemColors.Window
        Me.WrapDist.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WrapDist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapDist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WrapDist.Location = New System.Drawing.Point(127, 3)
        Me.WrapDist.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WrapDist.MaxLength = 0
        Me.WrapDist.Name = "WrapDist"
        Me.WrapDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapDist.Size = New System.Drawing.Size(63, 20)
        Me.WrapDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'WrapDistPick
        '
        Me.WrapDistPick.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WrapDistPick.AutoSize = True
        Me.WrapDistPick.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.WrapDistPick.BackColor = System.Drawing.SystemColors.Control
        Me.WrapDistPick.Cursor = System.Windows.Forms.Cursors.Default
        Me.WrapDistPick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapDistPick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WrapDistPick.Location = New System.Drawing.Point(196, 2)
        Me.WrapDistPick.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WrapDistPick.Name = "WrapDistPick"
        Me.WrapDistPick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapDistPick.Size = New System.Drawing.Size(51, 22)
        Me.WrapDistPick.Text = "Pick <"
        '
        'WrapGapPick
        '
        Me.WrapGapPick.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WrapGapPick.AutoSize = True
        Me.WrapGapPick.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.WrapGapPick.BackColor = System.Drawing.SystemColors.Control
        Me.WrapGapPick.Cursor = System.Windows.Forms.Cursors.Default
        Me.WrapGapPick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapGapPick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WrapGapPick.Location = New System.Drawing.Point(358, 2)
        Me.WrapGapPick.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WrapGapPick.Name = "WrapGapPick"
        Me.WrapGapPick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapGapPick.Size = New System.Drawing.Size(52, 22)
        Me.WrapGapPick.Text = "Pick <"
        '
        'WrapGapLbl
        '
        Me.WrapGapLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.WrapGapLbl.AutoSize = True
        Me.WrapGapLbl.BackColor = System.Drawing.SystemColors.Control
        Me.WrapGapLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.WrapGapLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapGapLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WrapGapLbl.Location = New System.Drawing.Point(253, 6)
        Me.WrapGapLbl.Name = "WrapGapLbl"
        Me.WrapGapLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapGapLbl.Size = New System.Drawing.Size(30, 13)
        Me.WrapGapLbl.Text = "Gap:"
        Me.WrapGapLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'WrapGap
        '
        Me.WrapGap.AcceptsReturn = True
        Me.WrapGap.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WrapGap.BackColor = System.Drawing.SystemColors.Window
        Me.WrapGap.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WrapGap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapGap.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WrapGap.Location = New System.Drawing.Point(289, 3)
        Me.WrapGap.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WrapGap.MaxLength = 0
        Me.WrapGap.Name = "WrapGap"
        Me.WrapGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapGap.Size = New System.Drawing.Size(63, 20)
        Me.WrapGap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'InsFrm
        '
        Me.InsFrm.AutoSize = False
        Me.InsFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InsFrm.BackColor = System.Drawing.SystemColors.Control
        Me.InsFrm.Controls.Add(Me.InsLyo)
        Me.InsFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InsFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InsFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InsFrm.Location = New System.Drawing.Point(3, 3)
        Me.InsFrm.Name = "InsFrm"
        Me.InsFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InsFrm.Size = New System.Drawing.Size(419, 45)
        Me.InsFrm.Text = "Insert"
        '
        'InsLyo
        '
        Me.InsLyo.AutoSize = True
        Me.InsLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InsLyo.ColumnCount = 3
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InsLyo.Controls.Add(Me.InsSelect, 2, 0)
        Me.InsLyo.Controls.Add(Me.InsLayer, 1, 0)
        Me.InsLyo.Controls.Add(Me.Label28, 0, 0)
        Me.InsLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InsLyo.Location = New System.Drawing.Point(3, 16)
        Me.InsLyo.Name = "InsLyo"
        Me.InsLyo.RowCount = 1
        Me.InsLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InsLyo.Size = New System.Drawing.Size(413, 26)
        '
        'InsSelect
        '
        Me.InsSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InsSelect.AutoSize = True
        Me.InsSelect.BackColor = System.Drawing.SystemColors.Control
        Me.InsSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.InsSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InsSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InsSelect.Location = New System.Drawing.Point(347, 2)
        Me.InsSelect.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InsSelect.Name = "InsSelect"
        Me.InsSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InsSelect.Size = New System.Drawing.Size(63, 22)
        Me.InsSelect.Text = "Select ..."
        '
        'BakFrm
        '
        Me.BakFrm.AutoSize = False
        Me.BakFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BakFrm.BackColor = System.Drawing.SystemColors.Control
        Me.BakFrm.Controls.Add(Me.BakLyo)
        Me.BakFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BakFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BakFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BakFrm.Location = New System.Drawing.Point(3, 399)
        Me.BakFrm.Name = "BakFrm"
        Me.BakFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BakFrm.Size = New System.Drawing.Size(419, 43)
        Me.BakFrm.Text = "Background/Border"
        '
        'BakLyo
        '
        Me.BakLyo.AutoSize = True
        Me.BakLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BakLyo.ColumnCount = 4
        Me.BakLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BakLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BakLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BakLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BakLyo.Controls.Add(Me.BordWidth, 3, 0)
        Me.BakLyo.Controls.Add(Me.BkgdColor, 1, 0)
        Me.BakLyo.Controls.Add(Me.Label26, 0, 0)
        Me.BakLyo.Controls.Add(Me.Label27, 2, 0)
        Me.BakLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BakLyo.Location = New System.Drawing.Point(3, 16)
        Me.BakLyo.Name = "BakLyo"
        Me.BakLyo.RowCount = 1
        Me.BakLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BakLyo.Size = New System.Drawing.Size(413, 24)
        '
        'BordWidth
        '
        Me.BordWidth.AcceptsReturn = True
        Me.BordWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BordWidth.BackColor = System.Drawing.SystemColors.Window
        Me.BordWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BordWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BordWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BordWidth.Location = New System.Drawing.Point(299, 2)
        Me.BordWidth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BordWidth.MaxLength = 0
        Me.BordWidth.Name = "BordWidth"
        Me.BordWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BordWidth.Size = New System.Drawing.Size(111, 20)
        Me.BordWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BkgdColor
        '
        Me.BkgdColor.AcceptsReturn = True
        Me.BkgdColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BkgdColor.BackColor = System.Drawing.SystemColors.Window
        Me.BkgdColor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BkgdColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BkgdColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BkgdColor.Location = New System.Drawing.Point(104, 2)
        Me.BkgdColor.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BkgdColor.MaxLength = 0
        Me.BkgdColor.Name = "BkgdColor"
        Me.BkgdColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BkgdColor.Size = New System.Drawing.Size(111, 20)
        Me.BkgdColor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(3, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(95, 13)
        Me.Label26.Text = "Background Color:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(221, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(72, 13)
        Me.Label27.Text = "Border Width:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'WrapCols
        '
        Me.WrapCols.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.WrapCols.AutoSize = True
        Me.WrapCols.BackColor = System.Drawing.SystemColors.Control
        Me.WrapCols.Cursor = System.Windows.Forms.Cursors.Default
        Me.WrapCols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapCols.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WrapCols.Location = New System.Drawing.Point(3, 4)
        Me.WrapCols.Name = "WrapCols"
        Me.WrapCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapCols.Size = New System.Drawing.Size(71, 18)
        Me.WrapCols.Text = "Enabled"
        '
        'ColFrm
        '
        Me.ColFrm.AutoSize = False
        Me.ColFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ColFrm.BackColor = System.Drawing.SystemColors.Control
        Me.ColFrm.Controls.Add(Me.ColLyo)
        Me.ColFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ColFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ColFrm.Location = New System.Drawing.Point(3, 448)
        Me.ColFrm.Name = "ColFrm"
        Me.ColFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ColFrm.Size = New System.Drawing.Size(419, 45)
        Me.ColFrm.Text = "Column Wrapping"
        '
        'ColLyo
        '
        Me.ColLyo.AutoSize = True
        Me.ColLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ColLyo.ColumnCount = 7
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ColLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ColLyo.Controls.Add(Me.WrapGapPick, 6, 0)
        Me.ColLyo.Controls.Add(Me.WrapDistPick, 3, 0)
        Me.ColLyo.Controls.Add(Me.WrapDist, 2, 0)
        Me.ColLyo.Controls.Add(Me.WrapDistLbl, 1, 0)
        Me.ColLyo.Controls.Add(Me.WrapCols, 0, 0)
        Me.ColLyo.Controls.Add(Me.WrapGapLbl, 4, 0)
        Me.ColLyo.Controls.Add(Me.WrapGap, 5, 0)
        Me.ColLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColLyo.Location = New System.Drawing.Point(3, 16)
        Me.ColLyo.Name = "ColLyo"
        Me.ColLyo.RowCount = 1
        Me.ColLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ColLyo.Size = New System.Drawing.Size(413, 26)
        '
        'WrapDistLbl
        '
        Me.WrapDistLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.WrapDistLbl.AutoSize = True
        Me.WrapDistLbl.BackColor = System.Drawing.SystemColors.Control
        Me.WrapDistLbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.WrapDistLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.WrapDistLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WrapDistLbl.Location = New System.Drawing.Point(80, 6)
        Me.WrapDistLbl.Name = "WrapDistLbl"
        Me.WrapDistLbl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WrapDistLbl.Size = New System.Drawing.Size(41, 13)
        Me.WrapDistLbl.Text = "Height:"
        Me.WrapDistLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FillByLayer
        '
        Me.FillByLayer.AutoSize = True
        Me.FillByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.FillByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.FillByLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FillByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FillByLayer.Location = New System.Drawing.Point(340, 3)
        Me.FillByLayer.Name = "FillByLayer"
        Me.FillByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FillByLayer.Size = New System.Drawing.Size(70, 18)
        Me.FillByLayer.Text = "ByLayer"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(4, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.Text = "Line:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LineLayer
        '
        Me.LineLayer.AcceptsReturn = True
        Me.LineLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineLayer.BackColor = System.Drawing.SystemColors.Window
        Me.LineLayer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LineLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LineLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LineLayer.Location = New System.Drawing.Point(40, 26)
        Me.LineLayer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LineLayer.MaxLength = 0
        Me.LineLayer.Name = "LineLayer"
        Me.LineLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LineLayer.Size = New System.Drawing.Size(256, 20)
        '
        'LineByLayer
        '
        Me.LineByLayer.AutoSize = True
        Me.LineByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.LineByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LineByLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LineByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LineByLayer.Location = New System.Drawing.Point(340, 27)
        Me.LineByLayer.Name = "LineByLayer"
        Me.LineByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LineByLayer.Size = New System.Drawing.Size(70, 18)
        Me.LineByLayer.Text = "ByLayer"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(3, 53)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.Text = "Text:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextLayer
        '
        Me.TextLayer.AcceptsReturn = True
        Me.TextLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLayer.BackColor = System.Drawing.SystemColors.Window
        Me.TextLayer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextLayer.Location = New System.Drawing.Point(40, 50)
        Me.TextLayer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextLayer.MaxLength = 0
        Me.TextLayer.Name = "TextLayer"
        Me.TextLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextLayer.Size = New System.Drawing.Size(256, 20)
        '
        'TextByLayer
        '
        Me.TextByLayer.AutoSize = True
        Me.TextByLayer.BackColor = System.Drawing.SystemColors.Control
        Me.TextByLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextByLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextByLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextByLayer.Location = New System.Drawing.Point(340, 51)
        Me.TextByLayer.Name = "TextByLayer"
        Me.TextByLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextByLayer.Size = New System.Drawing.Size(70, 18)
        Me.TextByLayer.Text = "ByLayer"
        '
        'TextOvrCol
        '
        Me.TextOvrCol.AcceptsReturn = True
        Me.TextOvrCol.BackColor = System.Drawing.SystemColors.Window
        Me.TextOvrCol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextOvrCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextOvrCol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextOvrCol.Location = New System.Drawing.Point(302, 50)
        Me.TextOvrCol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextOvrCol.MaxLength = 0
        Me.TextOvrCol.Name = "TextOvrCol"
        Me.TextOvrCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextOvrCol.Size = New System.Drawing.Size(32, 20)
        Me.TextOvrCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SizFrm
        '
        Me.SizFrm.AutoSize = False
        Me.SizFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SizFrm.BackColor = System.Drawing.SystemColors.Control
        Me.SizFrm.Controls.Add(Me.SizLyo)
        Me.SizFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SizFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SizFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SizFrm.Location = New System.Drawing.Point(3, 350)
        Me.SizFrm.Name = "SizFrm"
        Me.SizFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizFrm.Size = New System.Drawing.Size(419, 43)
        Me.SizFrm.Text = "Size Factors"
        '
        'SizLyo
        '
        Me.SizLyo.AutoSize = True
        Me.SizLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SizLyo.ColumnCount = 6
        Me.SizLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SizLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.SizLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SizLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.SizLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SizLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SizLyo.Controls.Add(Me.FntPadPt, 5, 0)
        Me.SizLyo.Controls.Add(Me.FntScale, 3, 0)
        Me.SizLyo.Controls.Add(Me.PntScale, 1, 0)
        Me.SizLyo.Controls.Add(Me.Label3, 0, 0)
        Me.SizLyo.Controls.Add(Me.Label15, 2, 0)
        Me.SizLyo.Controls.Add(Me.Label16, 4, 0)
        Me.SizLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SizLyo.Location = New System.Drawing.Point(3, 16)
        Me.SizLyo.Name = "SizLyo"
        Me.SizLyo.RowCount = 1
        Me.SizLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SizLyo.Size = New System.Drawing.Size(413, 24)
        '
        'FntPadPt
        '
        Me.FntPadPt.AcceptsReturn = True
        Me.FntPadPt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntPadPt.BackColor = System.Drawing.SystemColors.Window
        Me.FntPadPt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FntPadPt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntPadPt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntPadPt.Location = New System.Drawing.Point(373, 2)
        Me.FntPadPt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntPadPt.MaxLength = 0
        Me.FntPadPt.Name = "FntPadPt"
        Me.FntPadPt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntPadPt.Size = New System.Drawing.Size(37, 20)
        Me.FntPadPt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FntScale
        '
        Me.FntScale.AcceptsReturn = True
        Me.FntScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntScale.BackColor = System.Drawing.SystemColors.Window
        Me.FntScale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FntScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntScale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntScale.Location = New System.Drawing.Point(223, 2)
        Me.FntScale.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntScale.MaxLength = 0
        Me.FntScale.Name = "FntScale"
        Me.FntScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntScale.Size = New System.Drawing.Size(77, 20)
        Me.FntScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PntScale
        '
        Me.PntScale.AcceptsReturn = True
        Me.PntScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntScale.BackColor = System.Drawing.SystemColors.Window
        Me.PntScale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PntScale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PntScale.Location = New System.Drawing.Point(73, 2)
        Me.PntScale.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntScale.MaxLength = 0
        Me.PntScale.Name = "PntScale"
        Me.PntScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PntScale.Size = New System.Drawing.Size(77, 20)
        Me.PntScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.Text = "Point Scale:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(156, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(61, 13)
        Me.Label15.Text = "Font Scale:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(306, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(61, 13)
        Me.Label16.Text = "Pad Points:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FillOvrCol
        '
        Me.FillOvrCol.AcceptsReturn = True
        Me.FillOvrCol.BackColor = System.Drawing.SystemColors.Window
        Me.FillOvrCol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FillOvrCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FillOvrCol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FillOvrCol.Location = New System.Drawing.Point(302, 2)
        Me.FillOvrCol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FillOvrCol.MaxLength = 0
        Me.FillOvrCol.Name = "FillOvrCol"
        Me.FillOvrCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FillOvrCol.Size = New System.Drawing.Size(32, 20)
        Me.FillOvrCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FntFrm
        '
        Me.FntFrm.AutoSize = False
        Me.FntFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FntFrm.BackColor = System.Drawing.SystemColors.Control
        Me.FntFrm.Controls.Add(Me.FntLyo)
        Me.FntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FntFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FntFrm.Location = New System.Drawing.Point(3, 151)
        Me.FntFrm.Name = "FntFrm"
        Me.FntFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntFrm.Size = New System.Drawing.Size(419, 144)
        Me.FntFrm.Text = "Font Style Overrides"
        '
        'FntLyo
        '
        Me.FntLyo.AutoSize = True
        Me.FntLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FntLyo.ColumnCount = 4
        Me.FntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.FntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.FntLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FntLyo.Controls.Add(Me.FntColBoldItalic, 3, 4)
        Me.FntLyo.Controls.Add(Me.FntColBold, 3, 3)
        Me.FntLyo.Controls.Add(Me.FntColItalic, 3, 2)
        Me.FntLyo.Controls.Add(Me.FntColNormal, 3, 1)
        Me.FntLyo.Controls.Add(Me.FntLayBoldItalic, 2, 4)
        Me.FntLyo.Controls.Add(Me.FntLayBold, 2, 3)
        Me.FntLyo.Controls.Add(Me.FntLayItalic, 2, 2)
        Me.FntLyo.Controls.Add(Me.FntLayNormal, 2, 1)
        Me.FntLyo.Controls.Add(Me.FntOvrBoldItalic, 1, 4)
        Me.FntLyo.Controls.Add(Me.FntOvrBold, 1, 3)
        Me.FntLyo.Controls.Add(Me.FntOvrItalic, 1, 2)
        Me.FntLyo.Controls.Add(Me.FntOvrNormal, 1, 1)
        Me.FntLyo.Controls.Add(Me.Label20, 0, 4)
        Me.FntLyo.Controls.Add(Me.Label18, 0, 3)
        Me.FntLyo.Controls.Add(Me.Label17, 0, 1)
        Me.FntLyo.Controls.Add(Me.Label19, 0, 2)
        Me.FntLyo.Controls.Add(Me.Label29, 1, 0)
        Me.FntLyo.Controls.Add(Me.Label30, 2, 0)
        Me.FntLyo.Controls.Add(Me.Label31, 3, 0)
        Me.FntLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FntLyo.Location = New System.Drawing.Point(3, 16)
        Me.FntLyo.Name = "FntLyo"
        Me.FntLyo.RowCount = 5
        Me.FntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.FntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.FntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.FntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.FntLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.FntLyo.Size = New System.Drawing.Size(413, 125)
        '
        'FntColBoldItalic
        '
        Me.FntColBoldItalic.AcceptsReturn = True
        Me.FntColBoldItalic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntColBoldItalic.BackColor = System.Drawing.SystemColors.Window
        Me.FntColBoldItalic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FntColBoldItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntColBoldItalic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntColBoldItalic.Location = New System.Drawing.Point(370, 102)
        Me.FntColBoldItalic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntColBoldItalic.MaxLength = 0
        Me.FntColBoldItalic.Name = "FntColBoldItalic"
        Me.FntColBoldItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntColBoldItalic.Size = New System.Drawing.Size(40, 20)
        Me.FntColBoldItalic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FntColBold
        '
        Me.FntColBold.AcceptsReturn = True
        Me.FntColBold.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntColBold.BackColor = System.Drawing.SystemColors.Window
        Me.FntColBold.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FntColBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntColBold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntColBold.Location = New System.Drawing.Point(370, 77)
        Me.FntColBold.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntColBold.MaxLength = 0
        Me.FntColBold.Name = "FntColBold"
        Me.FntColBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntColBold.Size = New System.Drawing.Size(40, 20)
        Me.FntColBold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FntColItalic
        '
        Me.FntColItalic.AcceptsReturn = True
        Me.FntColItalic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntColItalic.BackColor = System.Drawing.SystemColors.Window
        Me.FntColItalic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FntColItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntColItalic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntColItalic.Location = New System.Drawing.Point(370, 52)
        Me.FntColItalic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntColItalic.MaxLength = 0
        Me.FntColItalic.Name = "FntColItalic"
        Me.FntColItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntColItalic.Size = New System.Drawing.Size(40, 20)
        Me.FntColItalic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FntColNormal
        '
        Me.FntColNormal.AcceptsReturn = True
        Me.FntColNormal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntColNormal.BackColor = System.Drawing.SystemColors.Window
        Me.FntColNormal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FntColNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntColNormal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntColNormal.Location = New System.Drawing.Point(370, 27)
        Me.FntColNormal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntColNormal.MaxLength = 0
        Me.FntColNormal.Name = "FntColNormal"
        Me.FntColNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntColNormal.Size = New System.Drawing.Size(40, 20)
        Me.FntColNormal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FntLayBoldItalic
        '
        Me.FntLayBoldItalic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntLayBoldItalic.BackColor = System.Drawing.SystemColors.Window
        Me.FntLayBoldItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntLayBoldItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntLayBoldItalic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntLayBoldItalic.Location = New System.Drawing.Point(201, 102)
        Me.FntLayBoldItalic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntLayBoldItalic.Name = "FntLayBoldItalic"
        Me.FntLayBoldItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntLayBoldItalic.Size = New System.Drawing.Size(163, 21)
        '
        'FntLayBold
        '
        Me.FntLayBold.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntLayBold.BackColor = System.Drawing.SystemColors.Window
        Me.FntLayBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntLayBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntLayBold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntLayBold.Location = New System.Drawing.Point(201, 77)
        Me.FntLayBold.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntLayBold.Name = "FntLayBold"
        Me.FntLayBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntLayBold.Size = New System.Drawing.Size(163, 21)
        '
        'FntLayItalic
        '
        Me.FntLayItalic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntLayItalic.BackColor = System.Drawing.SystemColors.Window
        Me.FntLayItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntLayItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntLayItalic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntLayItalic.Location = New System.Drawing.Point(201, 52)
        Me.FntLayItalic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntLayItalic.Name = "FntLayItalic"
        Me.FntLayItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntLayItalic.Size = New System.Drawing.Size(163, 21)
        '
        'FntLayNormal
        '
        Me.FntLayNormal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntLayNormal.BackColor = System.Drawing.SystemColors.Window
        Me.FntLayNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntLayNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntLayNormal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntLayNormal.Location = New System.Drawing.Point(201, 27)
        Me.FntLayNormal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntLayNormal.Name = "FntLayNormal"
        Me.FntLayNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntLayNormal.Size = New System.Drawing.Size(163, 21)
        '
        'FntOvrBoldItalic
        '
        Me.FntOvrBoldItalic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntOvrBoldItalic.BackColor = System.Drawing.SystemColors.Window
        Me.FntOvrBoldItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntOvrBoldItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntOvrBoldItalic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntOvrBoldItalic.Location = New System.Drawing.Point(62, 102)
        Me.FntOvrBoldItalic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntOvrBoldItalic.Name = "FntOvrBoldItalic"
        Me.FntOvrBoldItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntOvrBoldItalic.Size = New System.Drawing.Size(133, 21)
        '
        'FntOvrBold
        '
        Me.FntOvrBold.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntOvrBold.BackColor = System.Drawing.SystemColors.Window
        Me.FntOvrBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntOvrBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntOvrBold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntOvrBold.Location = New System.Drawing.Point(62, 77)
        Me.FntOvrBold.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntOvrBold.Name = "FntOvrBold"
        Me.FntOvrBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntOvrBold.Size = New System.Drawing.Size(133, 21)
        '
        'FntOvrItalic
        '
        Me.FntOvrItalic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntOvrItalic.BackColor = System.Drawing.SystemColors.Window
        Me.FntOvrItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntOvrItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntOvrItalic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntOvrItalic.Location = New System.Drawing.Point(62, 52)
        Me.FntOvrItalic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntOvrItalic.Name = "FntOvrItalic"
        Me.FntOvrItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntOvrItalic.Size = New System.Drawing.Size(133, 21)
        '
        'FntOvrNormal
        '
        Me.FntOvrNormal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntOvrNormal.BackColor = System.Drawing.SystemColors.Window
        Me.FntOvrNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.FntOvrNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FntOvrNormal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FntOvrNormal.Location = New System.Drawing.Point(62, 27)
        Me.FntOvrNormal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FntOvrNormal.Name = "FntOvrNormal"
        Me.FntOvrNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FntOvrNormal.Size = New System.Drawing.Size(133, 21)
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(3, 106)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.Text = "BoldItalic:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(25, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(31, 13)
        Me.Label18.Text = "Bold:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(13, 31)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(43, 13)
        Me.Label17.Text = "Normal:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(24, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(32, 13)
        Me.Label19.Text = "Italic:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(101, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(54, 13)
        Me.Label29.Text = "Text Style"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(266, 6)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(33, 13)
        Me.Label30.Text = "Layer"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(374, 6)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(31, 13)
        Me.Label31.Text = "Color"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LineOvrCol
        '
        Me.LineOvrCol.AcceptsReturn = True
        Me.LineOvrCol.BackColor = System.Drawing.SystemColors.Window
        Me.LineOvrCol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LineOvrCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LineOvrCol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LineOvrCol.Location = New System.Drawing.Point(302, 26)
        Me.LineOvrCol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LineOvrCol.MaxLength = 0
        Me.LineOvrCol.Name = "LineOvrCol"
        Me.LineOvrCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LineOvrCol.Size = New System.Drawing.Size(32, 20)
        Me.LineOvrCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CellBord
        '
        Me.CellBord.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CellBord.AutoSize = True
        Me.CellBord.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.CellBord, 2)
        Me.CellBord.Cursor = System.Windows.Forms.Cursors.Default
        Me.CellBord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CellBord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CellBord.Location = New System.Drawing.Point(3, 21)
        Me.CellBord.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CellBord.Name = "CellBord"
        Me.CellBord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CellBord.Size = New System.Drawing.Size(88, 18)
        Me.CellBord.Text = "Cell Borders"
        '
        'FillData
        '
        Me.FillData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FillData.AutoSize = True
        Me.FillData.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.FillData, 2)
        Me.FillData.Cursor = System.Windows.Forms.Cursors.Default
        Me.FillData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FillData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FillData.Location = New System.Drawing.Point(3, 41)
        Me.FillData.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FillData.Name = "FillData"
        Me.FillData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FillData.Size = New System.Drawing.Size(100, 18)
        Me.FillData.Text = "Fills && Patterns"
        '
        'ExcelGrid
        '
        Me.ExcelGrid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExcelGrid.AutoSize = True
        Me.ExcelGrid.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.ExcelGrid, 2)
        Me.ExcelGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExcelGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExcelGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExcelGrid.Location = New System.Drawing.Point(3, 61)
        Me.ExcelGrid.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ExcelGrid.Name = "ExcelGrid"
        Me.ExcelGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExcelGrid.Size = New System.Drawing.Size(80, 18)
        Me.ExcelGrid.Text = "Excel Grid"
        '
        'FontProp
        '
        Me.FontProp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FontProp.AutoSize = True
        Me.FontProp.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.FontProp, 2)
        Me.FontProp.Cursor = System.Windows.Forms.Cursors.Default
        Me.FontProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FontProp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FontProp.Location = New System.Drawing.Point(3, 1)
        Me.FontProp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FontProp.Name = "FontProp"
        Me.FontProp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FontProp.Size = New System.Drawing.Size(103, 18)
        Me.FontProp.Text = "Font Properties"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(22, 13)
        Me.Label11.Text = "Fill:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProFrm
        '
        Me.ProFrm.AutoSize = False
        Me.ProFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ProFrm.BackColor = System.Drawing.SystemColors.Control
        Me.ProFrm.Controls.Add(Me.ProLyo)
        Me.ProFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProFrm.Location = New System.Drawing.Point(3, 3)
        Me.ProFrm.Name = "ProFrm"
        Me.ProFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProFrm.Size = New System.Drawing.Size(143, 219)
        Me.ProFrm.Text = "Process Options"
        '
        'ProLyo
        '
        Me.ProLyo.AutoSize = True
        Me.ProLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ProLyo.ColumnCount = 2
        Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.ProLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ProLyo.Controls.Add(Me.FontProp, 0, 0)
        Me.ProLyo.Controls.Add(Me.ImgMax, 1, 9)
        Me.ProLyo.Controls.Add(Me.CellBord, 0, 1)
        Me.ProLyo.Controls.Add(Me.ImgCur, 1, 8)
        Me.ProLyo.Controls.Add(Me.FillData, 0, 2)
        Me.ProLyo.Controls.Add(Me.ProcImages, 0, 7)
        Me.ProLyo.Controls.Add(Me.ExcelGrid, 0, 3)
        Me.ProLyo.Controls.Add(Me.ProcControls, 0, 6)
        Me.ProLyo.Controls.Add(Me.ProcShapes, 0, 4)
        Me.ProLyo.Controls.Add(Me.ProcCharts, 0, 5)
        Me.ProLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProLyo.Location = New System.Drawing.Point(3, 16)
        Me.ProLyo.Name = "ProLyo"
        Me.ProLyo.RowCount = 10
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.ProLyo.Size = New System.Drawing.Size(137, 200)
        '
        'ImgMax
        '
        Me.ImgMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ImgMax.AutoSize = True
        Me.ImgMax.Location = New System.Drawing.Point(21, 181)
        Me.ImgMax.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ImgMax.Name = "ImgMax"
        Me.ImgMax.Size = New System.Drawing.Size(75, 18)
        Me.ImgMax.Text = "Maximum"
        '
        'ImgCur
        '
        Me.ImgCur.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ImgCur.AutoSize = True
        Me.ImgCur.Checked = True
        Me.ImgCur.Location = New System.Drawing.Point(21, 161)
        Me.ImgCur.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ImgCur.Name = "ImgCur"
        Me.ImgCur.Size = New System.Drawing.Size(65, 18)
        Me.ImgCur.Text = "Current"
        '
        'ProcImages
        '
        Me.ProcImages.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProcImages.AutoSize = True
        Me.ProcImages.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.ProcImages, 2)
        Me.ProcImages.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcImages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProcImages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcImages.Location = New System.Drawing.Point(3, 141)
        Me.ProcImages.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ProcImages.Name = "ProcImages"
        Me.ProcImages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcImages.Size = New System.Drawing.Size(66, 18)
        Me.ProcImages.Text = "Images"
        '
        'ProcControls
        '
        Me.ProcControls.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProcControls.AutoSize = True
        Me.ProcControls.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.ProcControls, 2)
        Me.ProcControls.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProcControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcControls.Location = New System.Drawing.Point(3, 121)
        Me.ProcControls.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ProcControls.Name = "ProcControls"
        Me.ProcControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcControls.Size = New System.Drawing.Size(70, 18)
        Me.ProcControls.Text = "Controls"
        '
        'ProcShapes
        '
        Me.ProcShapes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProcShapes.AutoSize = True
        Me.ProcShapes.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.ProcShapes, 2)
        Me.ProcShapes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcShapes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProcShapes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcShapes.Location = New System.Drawing.Point(3, 81)
        Me.ProcShapes.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ProcShapes.Name = "ProcShapes"
        Me.ProcShapes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcShapes.Size = New System.Drawing.Size(68, 18)
        Me.ProcShapes.Text = "Shapes"
        '
        'ProcCharts
        '
        Me.ProcCharts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ProcCharts.AutoSize = True
        Me.ProcCharts.BackColor = System.Drawing.SystemColors.Control
        Me.ProLyo.SetColumnSpan(Me.ProcCharts, 2)
        Me.ProcCharts.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcCharts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProcCharts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcCharts.Location = New System.Drawing.Point(3, 101)
        Me.ProcCharts.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ProcCharts.Name = "ProcCharts"
        Me.ProcCharts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcCharts.Size = New System.Drawing.Size(62, 18)
        Me.ProcCharts.Text = "Charts"
        '
        'LayFrm
        '
        Me.LayFrm.AutoSize = False
        Me.LayFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayFrm.BackColor = System.Drawing.SystemColors.Control
        Me.LayFrm.Controls.Add(Me.LayLyo)
        Me.LayFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LayFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LayFrm.Location = New System.Drawing.Point(3, 54)
        Me.LayFrm.Name = "LayFrm"
        Me.LayFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LayFrm.Size = New System.Drawing.Size(419, 91)
        Me.LayFrm.Text = "Layer/Color Overrides"
        '
        'LayLyo
        '
        Me.LayLyo.AutoSize = True
        Me.LayLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayLyo.ColumnCount = 4
        Me.LayLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayLyo.Controls.Add(Me.TextByLayer, 3, 2)
        Me.LayLyo.Controls.Add(Me.LineByLayer, 3, 1)
        Me.LayLyo.Controls.Add(Me.FillByLayer, 3, 0)
        Me.LayLyo.Controls.Add(Me.FillLayer, 1, 0)
        Me.LayLyo.Controls.Add(Me.LineLayer, 1, 1)
        Me.LayLyo.Controls.Add(Me.TextLayer, 1, 2)
        Me.LayLyo.Controls.Add(Me.TextOvrCol, 2, 2)
        Me.LayLyo.Controls.Add(Me.FillOvrCol, 2, 0)
        Me.LayLyo.Controls.Add(Me.Label11, 0, 0)
        Me.LayLyo.Controls.Add(Me.Label13, 0, 1)
        Me.LayLyo.Controls.Add(Me.Label14, 0, 2)
        Me.LayLyo.Controls.Add(Me.LineOvrCol, 2, 1)
        Me.LayLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayLyo.Location = New System.Drawing.Point(3, 16)
        Me.LayLyo.Name = "LayLyo"
        Me.LayLyo.RowCount = 3
        Me.LayLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayLyo.Size = New System.Drawing.Size(413, 72)
        '
        'FillLayer
        '
        Me.FillLayer.AcceptsReturn = True
        Me.FillLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FillLayer.BackColor = System.Drawing.SystemColors.Window
        Me.FillLayer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FillLayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FillLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FillLayer.Location = New System.Drawing.Point(40, 2)
        Me.FillLayer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FillLayer.MaxLength = 0
        Me.FillLayer.Name = "FillLayer"
        Me.FillLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FillLayer.Size = New System.Drawing.Size(256, 20)
        '
        'Cancel
        '
        Me.Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(121, 500)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(183, 8)
        Me.Cancel.Text = "Hidden Cancel"
        Me.Cancel.Visible = False
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 3
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.MidLyo, 0, 0)
        Me.FrmLyo.Controls.Add(Me.StyFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.RgtLyo, 2, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 1
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(782, 513)
        '
        'MidLyo
        '
        Me.MidLyo.ColumnCount = 1
        Me.MidLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MidLyo.Controls.Add(Me.Cancel, 0, 7)
        Me.MidLyo.Controls.Add(Me.InsFrm, 0, 0)
        Me.MidLyo.Controls.Add(Me.LayFrm, 0, 1)
        Me.MidLyo.Controls.Add(Me.FntFrm, 0, 2)
        Me.MidLyo.Controls.Add(Me.ColFrm, 0, 6)
        Me.MidLyo.Controls.Add(Me.SftFrm, 0, 3)
        Me.MidLyo.Controls.Add(Me.BakFrm, 0, 5)
        Me.MidLyo.Controls.Add(Me.SizFrm, 0, 4)
        Me.MidLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MidLyo.Location = New System.Drawing.Point(202, 0)
        Me.MidLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.MidLyo.Name = "MidLyo"
        Me.MidLyo.RowCount = 8
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MidLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MidLyo.Size = New System.Drawing.Size(425, 513)
        '
        'RgtLyo
        '
        Me.RgtLyo.AutoSize = True
        Me.RgtLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Controls.Add(Me.LinFrm, 0, 1)
        Me.RgtLyo.Controls.Add(Me.ProFrm, 0, 0)
        Me.RgtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RgtLyo.Location = New System.Drawing.Point(630, 3)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 2
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Size = New System.Drawing.Size(149, 507)
        '
        'StaStr
        '
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StrLbl, Me.StaLab})
        Me.StaStr.Location = New System.Drawing.Point(3, 516)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(782, 22)
        Me.StaStr.SizingGrip = False
        '
        'StrLbl
        '
        Me.StrLbl.Name = "StrLbl"
        Me.StrLbl.Size = New System.Drawing.Size(56, 17)
        Me.StrLbl.Text = "Location:"
        '
        'StaLab
        '
        Me.StaLab.Name = "StaLab"
        Me.StaLab.Size = New System.Drawing.Size(711, 17)
        Me.StaLab.Spring = True
        Me.StaLab.Text = "..."
        Me.StaLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PriStyleMan
        '
        Me.AcceptButton = Me.Cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(788, 541)
        Me.Controls.Add(Me.FrmLyo)
        Me.Controls.Add(Me.StaStr)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 575)
        Me.Name = "PriStyleMan"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Spreadsheet Style Manager"
        Me.SftFrm.ResumeLayout(False)
        Me.SftFrm.PerformLayout()
        Me.ShtLyo.ResumeLayout(False)
        Me.ShtLyo.PerformLayout()
        Me.LinFrm.ResumeLayout(False)
        Me.LinFrm.PerformLayout()
        Me.LinLyo.ResumeLayout(False)
        Me.LinLyo.PerformLayout()
        Me.StyFrm.ResumeLayout(False)
        Me.StyFrm.PerformLayout()
        Me.StyLyo.ResumeLayout(False)
        Me.StyLyo.PerformLayout()
        Me.InsFrm.ResumeLayout(False)
        Me.InsFrm.PerformLayout()
        Me.InsLyo.ResumeLayout(False)
        Me.InsLyo.PerformLayout()
        Me.BakFrm.ResumeLayout(False)
        Me.BakFrm.PerformLayout()
        Me.BakLyo.ResumeLayout(False)
        Me.BakLyo.PerformLayout()
        Me.ColFrm.ResumeLayout(False)
        Me.ColFrm.PerformLayout()
        Me.ColLyo.ResumeLayout(False)
        Me.ColLyo.PerformLayout()
        Me.SizFrm.ResumeLayout(False)
        Me.SizFrm.PerformLayout()
        Me.SizLyo.ResumeLayout(False)
        Me.SizLyo.PerformLayout()
        Me.FntFrm.ResumeLayout(False)
        Me.FntFrm.PerformLayout()
        Me.FntLyo.ResumeLayout(False)
        Me.FntLyo.PerformLayout()
        Me.ProFrm.ResumeLayout(False)
        Me.ProFrm.PerformLayout()
        Me.ProLyo.ResumeLayout(False)
        Me.ProLyo.PerformLayout()
        Me.LayFrm.ResumeLayout(False)
        Me.LayFrm.PerformLayout()
        Me.LayLyo.ResumeLayout(False)
        Me.LayLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.MidLyo.ResumeLayout(False)
        Me.MidLyo.PerformLayout()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
