<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriCreateNew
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
        components = New ComponentModel.Container()
        Accept = New Button()
        Cancel = New Button()
        OptFrm = New GroupBox()
        OptLyo = New TableLayoutPanel()
        ClsDia = New CheckBox()
        Label12 = New Label()
        StyLst = New ComboBox()
        RelPth = New CheckBox()
        ZomAre = New CheckBox()
        ConSav = New CheckBox()
        ShoHlp = New Button()
        InsPik = New Button()
        Label1 = New Label()
        HorPos = New TextBox()
        InsFrm = New GroupBox()
        InsLyo = New TableLayoutPanel()
        SclFac = New TextBox()
        VerPos = New TextBox()
        Label11 = New Label()
        Label2 = New Label()
        ConChk = New Button()
        LabFil = New Label()
        ConFil = New Label()
        TooTip = New ToolTip(components)
        FrmLyo = New TableLayoutPanel()
        BtnLyo = New TableLayoutPanel()
        ComPan = New Panel()
        ActFrm = New GroupBox()
        ConLyo = New TableLayoutPanel()
        SelAre = New Label()
        ConRng = New Label()
        LabRng = New Label()
        StaRng = New Label()
        Label3 = New Label()
        OptFrm.SuspendLayout()
        OptLyo.SuspendLayout()
        InsFrm.SuspendLayout()
        InsLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        ComPan.SuspendLayout()
        ActFrm.SuspendLayout()
        ConLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Accept
        ' 
        Accept.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Accept.AutoSize = True
        Accept.BackColor = SystemColors.Control
        Accept.Cursor = Cursors.Default
        Accept.Font = New Font("Microsoft Sans Serif", 8.25F)
        Accept.ForeColor = SystemColors.ControlText
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New Size(63, 27)
        Accept.TabIndex = 0
        Accept.Text = "Start"
        Accept.UseVisualStyleBackColor = False
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Cancel.AutoSize = True
        Cancel.BackColor = SystemColors.Control
        Cancel.Cursor = Cursors.Default
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Font = New Font("Microsoft Sans Serif", 8.25F)
        Cancel.ForeColor = SystemColors.ControlText
        Cancel.Location = New Point(72, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New Size(63, 27)
        Cancel.TabIndex = 1
        Cancel.Text = "Exit"
        Cancel.UseVisualStyleBackColor = False
        ' 
        ' OptFrm
        ' 
        OptFrm.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        OptFrm.AutoSize = True
        OptFrm.BackColor = SystemColors.Control
        OptFrm.Controls.Add(OptLyo)
        OptFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        OptFrm.ForeColor = SystemColors.ControlText
        OptFrm.Location = New Point(6, 227)
        OptFrm.Margin = New Padding(6, 3, 6, 3)
        OptFrm.Name = "OptFrm"
        OptFrm.Size = New Size(516, 53)
        OptFrm.TabIndex = 2
        OptFrm.TabStop = False
        OptFrm.Text = "Options"
        ' 
        ' OptLyo
        ' 
        OptLyo.AutoSize = True
        OptLyo.ColumnCount = 5
        OptLyo.ColumnStyles.Add(New ColumnStyle())
        OptLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        OptLyo.ColumnStyles.Add(New ColumnStyle())
        OptLyo.ColumnStyles.Add(New ColumnStyle())
        OptLyo.ColumnStyles.Add(New ColumnStyle())
        OptLyo.Controls.Add(ClsDia, 4, 0)
        OptLyo.Controls.Add(Label12, 0, 0)
        OptLyo.Controls.Add(StyLst, 1, 0)
        OptLyo.Controls.Add(RelPth, 3, 0)
        OptLyo.Controls.Add(ZomAre, 2, 0)
        OptLyo.Dock = DockStyle.Fill
        OptLyo.Location = New Point(3, 19)
        OptLyo.Name = "OptLyo"
        OptLyo.RowCount = 1
        OptLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        OptLyo.Size = New Size(510, 31)
        OptLyo.TabIndex = 0
        ' 
        ' ClsDia
        ' 
        ClsDia.Anchor = AnchorStyles.Left
        ClsDia.AutoSize = True
        ClsDia.BackColor = SystemColors.Control
        ClsDia.Cursor = Cursors.Default
        ClsDia.Font = New Font("Microsoft Sans Serif", 8.25F)
        ClsDia.ForeColor = SystemColors.ControlText
        ClsDia.Location = New Point(398, 5)
        ClsDia.Name = "ClsDia"
        ClsDia.Size = New Size(109, 21)
        ClsDia.TabIndex = 0
        ClsDia.Text = "Close Dialog"
        ClsDia.UseVisualStyleBackColor = False
        ' 
        ' Label12
        ' 
        Label12.Anchor = AnchorStyles.Right
        Label12.AutoSize = True
        Label12.BackColor = SystemColors.Control
        Label12.Cursor = Cursors.Default
        Label12.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label12.ForeColor = SystemColors.ControlText
        Label12.Location = New Point(3, 7)
        Label12.Name = "Label12"
        Label12.Size = New Size(43, 17)
        Label12.TabIndex = 1
        Label12.Text = "Style:"
        Label12.TextAlign = ContentAlignment.TopRight
        ' 
        ' StyLst
        ' 
        StyLst.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        StyLst.BackColor = SystemColors.Window
        StyLst.Cursor = Cursors.Default
        StyLst.DropDownStyle = ComboBoxStyle.DropDownList
        StyLst.Font = New Font("Microsoft Sans Serif", 8.25F)
        StyLst.ForeColor = SystemColors.WindowText
        StyLst.Location = New Point(52, 3)
        StyLst.Name = "StyLst"
        StyLst.Size = New Size(114, 25)
        StyLst.Sorted = True
        StyLst.TabIndex = 2
        ' 
        ' RelPth
        ' 
        RelPth.Anchor = AnchorStyles.Left
        RelPth.AutoSize = True
        RelPth.BackColor = SystemColors.Control
        RelPth.Cursor = Cursors.Default
        RelPth.Font = New Font("Microsoft Sans Serif", 8.25F)
        RelPth.ForeColor = SystemColors.ControlText
        RelPth.Location = New Point(278, 5)
        RelPth.Name = "RelPth"
        RelPth.Size = New Size(114, 21)
        RelPth.TabIndex = 3
        RelPth.Text = "Relative Path"
        RelPth.UseVisualStyleBackColor = False
        ' 
        ' ZomAre
        ' 
        ZomAre.Anchor = AnchorStyles.Left
        ZomAre.AutoSize = True
        ZomAre.BackColor = SystemColors.Control
        ZomAre.Cursor = Cursors.Default
        ZomAre.Font = New Font("Microsoft Sans Serif", 8.25F)
        ZomAre.ForeColor = SystemColors.ControlText
        ZomAre.Location = New Point(172, 5)
        ZomAre.Name = "ZomAre"
        ZomAre.Size = New Size(100, 21)
        ZomAre.TabIndex = 4
        ZomAre.Text = "Zoom Area"
        ZomAre.UseVisualStyleBackColor = False
        ' 
        ' ConSav
        ' 
        ConSav.Anchor = AnchorStyles.Left
        ConSav.AutoSize = True
        ConSav.BackColor = SystemColors.Control
        ConSav.Cursor = Cursors.Default
        ConSav.Font = New Font("Microsoft Sans Serif", 8.25F)
        ConSav.ForeColor = SystemColors.ControlText
        ConSav.Location = New Point(144, 116)
        ConSav.Name = "ConSav"
        ConSav.Size = New Size(184, 21)
        ConSav.TabIndex = 1
        ConSav.Text = "Save Excel Spreadsheet"
        ConSav.UseVisualStyleBackColor = False
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ShoHlp.AutoSize = True
        ShoHlp.BackColor = SystemColors.Control
        ShoHlp.Cursor = Cursors.Default
        ShoHlp.Font = New Font("Microsoft Sans Serif", 8.25F)
        ShoHlp.ForeColor = SystemColors.ControlText
        ShoHlp.Location = New Point(141, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New Size(63, 27)
        ShoHlp.TabIndex = 2
        ShoHlp.Text = "Help ..."
        ShoHlp.UseVisualStyleBackColor = False
        ' 
        ' InsPik
        ' 
        InsPik.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        InsPik.BackColor = SystemColors.Control
        InsPik.Cursor = Cursors.Default
        InsPik.Font = New Font("Microsoft Sans Serif", 8.25F)
        InsPik.ForeColor = SystemColors.ControlText
        InsPik.Location = New Point(3, 3)
        InsPik.Name = "InsPik"
        InsPik.Size = New Size(56, 23)
        InsPik.TabIndex = 0
        InsPik.Text = "Pick <"
        TooTip.SetToolTip(InsPik, "Pick the insertion point in the drawing")
        InsPik.UseVisualStyleBackColor = False
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Right
        Label1.BackColor = SystemColors.Control
        Label1.Cursor = Cursors.Default
        Label1.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label1.ForeColor = SystemColors.ControlText
        Label1.Location = New Point(65, 6)
        Label1.Name = "Label1"
        Label1.Size = New Size(19, 17)
        Label1.TabIndex = 6
        Label1.Text = "X:"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' HorPos
        ' 
        HorPos.AcceptsReturn = True
        HorPos.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HorPos.BackColor = SystemColors.Window
        HorPos.Cursor = Cursors.IBeam
        HorPos.Font = New Font("Microsoft Sans Serif", 8.25F)
        HorPos.ForeColor = SystemColors.WindowText
        HorPos.Location = New Point(90, 3)
        HorPos.MaxLength = 0
        HorPos.Name = "HorPos"
        HorPos.Size = New Size(135, 23)
        HorPos.TabIndex = 4
        HorPos.Text = "0.00"
        HorPos.TextAlign = HorizontalAlignment.Right
        ' 
        ' InsFrm
        ' 
        InsFrm.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        InsFrm.AutoSize = True
        InsFrm.BackColor = SystemColors.Control
        InsFrm.Controls.Add(InsLyo)
        InsFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        InsFrm.ForeColor = SystemColors.ControlText
        InsFrm.Location = New Point(6, 170)
        InsFrm.Margin = New Padding(6, 3, 6, 3)
        InsFrm.Name = "InsFrm"
        InsFrm.Size = New Size(516, 51)
        InsFrm.TabIndex = 1
        InsFrm.TabStop = False
        InsFrm.Text = "Insertion Parameters"
        ' 
        ' InsLyo
        ' 
        InsLyo.AutoSize = True
        InsLyo.ColumnCount = 7
        InsLyo.ColumnStyles.Add(New ColumnStyle())
        InsLyo.ColumnStyles.Add(New ColumnStyle())
        InsLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40F))
        InsLyo.ColumnStyles.Add(New ColumnStyle())
        InsLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40F))
        InsLyo.ColumnStyles.Add(New ColumnStyle())
        InsLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20F))
        InsLyo.Controls.Add(InsPik, 0, 0)
        InsLyo.Controls.Add(SclFac, 6, 0)
        InsLyo.Controls.Add(VerPos, 4, 0)
        InsLyo.Controls.Add(Label11, 5, 0)
        InsLyo.Controls.Add(HorPos, 2, 0)
        InsLyo.Controls.Add(Label2, 3, 0)
        InsLyo.Controls.Add(Label1, 1, 0)
        InsLyo.Dock = DockStyle.Fill
        InsLyo.Location = New Point(3, 19)
        InsLyo.Name = "InsLyo"
        InsLyo.RowCount = 1
        InsLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        InsLyo.Size = New Size(510, 29)
        InsLyo.TabIndex = 0
        ' 
        ' SclFac
        ' 
        SclFac.AcceptsReturn = True
        SclFac.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        SclFac.BackColor = SystemColors.Window
        SclFac.Cursor = Cursors.IBeam
        SclFac.Font = New Font("Microsoft Sans Serif", 8.25F)
        SclFac.ForeColor = SystemColors.WindowText
        SclFac.Location = New Point(441, 3)
        SclFac.MaxLength = 0
        SclFac.Name = "SclFac"
        SclFac.Size = New Size(66, 23)
        SclFac.TabIndex = 1
        SclFac.Text = "1.00"
        SclFac.TextAlign = HorizontalAlignment.Right
        ' 
        ' VerPos
        ' 
        VerPos.AcceptsReturn = True
        VerPos.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        VerPos.BackColor = SystemColors.Window
        VerPos.Cursor = Cursors.IBeam
        VerPos.Font = New Font("Microsoft Sans Serif", 8.25F)
        VerPos.ForeColor = SystemColors.WindowText
        VerPos.Location = New Point(256, 3)
        VerPos.MaxLength = 0
        VerPos.Name = "VerPos"
        VerPos.Size = New Size(135, 23)
        VerPos.TabIndex = 2
        VerPos.Text = "0.00"
        VerPos.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label11
        ' 
        Label11.Anchor = AnchorStyles.Right
        Label11.BackColor = SystemColors.Control
        Label11.Cursor = Cursors.Default
        Label11.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label11.ForeColor = SystemColors.ControlText
        Label11.Location = New Point(397, 6)
        Label11.Name = "Label11"
        Label11.Size = New Size(38, 17)
        Label11.TabIndex = 3
        Label11.Text = "Scale:"
        Label11.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Right
        Label2.BackColor = SystemColors.Control
        Label2.Cursor = Cursors.Default
        Label2.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label2.ForeColor = SystemColors.ControlText
        Label2.Location = New Point(231, 6)
        Label2.Name = "Label2"
        Label2.Size = New Size(19, 17)
        Label2.TabIndex = 5
        Label2.Text = "Y:"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ConChk
        ' 
        ConChk.BackColor = SystemColors.Control
        ConChk.Cursor = Cursors.Default
        ConChk.Font = New Font("Wingdings", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(2))
        ConChk.ForeColor = SystemColors.ControlText
        ConChk.Location = New Point(3, 3)
        ConChk.Name = "ConChk"
        ConChk.Size = New Size(28, 28)
        ConChk.TabIndex = 0
        ConChk.Text = "ü"
        TooTip.SetToolTip(ConChk, "Check Office Application Status")
        ConChk.UseVisualStyleBackColor = False
        ' 
        ' LabFil
        ' 
        LabFil.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabFil.AutoSize = True
        LabFil.BackColor = SystemColors.Control
        LabFil.Cursor = Cursors.Default
        LabFil.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabFil.ForeColor = SystemColors.ControlText
        LabFil.Location = New Point(64, 6)
        LabFil.Margin = New Padding(2, 6, 2, 0)
        LabFil.Name = "LabFil"
        LabFil.Size = New Size(75, 17)
        LabFil.TabIndex = 3
        LabFil.Text = "File Name:"
        LabFil.TextAlign = ContentAlignment.TopRight
        ' 
        ' ConFil
        ' 
        ConFil.AutoSize = True
        ConFil.BackColor = SystemColors.Control
        ConFil.BorderStyle = BorderStyle.Fixed3D
        ConLyo.SetColumnSpan(ConFil, 2)
        ConFil.Cursor = Cursors.Default
        ConFil.Dock = DockStyle.Fill
        ConFil.Font = New Font("Microsoft Sans Serif", 8.25F)
        ConFil.ForeColor = SystemColors.ControlText
        ConFil.Location = New Point(144, 3)
        ConFil.Margin = New Padding(3)
        ConFil.Name = "ConFil"
        ConFil.Size = New Size(369, 57)
        ConFil.TabIndex = 2
        ConFil.Text = "."
        ' 
        ' FrmLyo
        ' 
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.Controls.Add(BtnLyo, 0, 3)
        FrmLyo.Controls.Add(InsFrm, 0, 1)
        FrmLyo.Controls.Add(OptFrm, 0, 2)
        FrmLyo.Controls.Add(ComPan, 0, 0)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 4
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        FrmLyo.Size = New Size(528, 322)
        FrmLyo.TabIndex = 0
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.None
        BtnLyo.AutoSize = True
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New Point(160, 286)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(207, 33)
        BtnLyo.TabIndex = 0
        ' 
        ' ComPan
        ' 
        ComPan.Controls.Add(ActFrm)
        ComPan.Dock = DockStyle.Fill
        ComPan.Location = New Point(3, 3)
        ComPan.Name = "ComPan"
        ComPan.Size = New Size(522, 161)
        ComPan.TabIndex = 3
        ' 
        ' ActFrm
        ' 
        ActFrm.AutoSize = True
        ActFrm.Controls.Add(ConLyo)
        ActFrm.Dock = DockStyle.Fill
        ActFrm.Location = New Point(0, 0)
        ActFrm.Name = "ActFrm"
        ActFrm.Size = New Size(522, 161)
        ActFrm.TabIndex = 0
        ActFrm.TabStop = False
        ActFrm.Text = "Active Spreadsheet"
        ' 
        ' ConLyo
        ' 
        ConLyo.AutoSize = True
        ConLyo.ColumnCount = 4
        ConLyo.ColumnStyles.Add(New ColumnStyle())
        ConLyo.ColumnStyles.Add(New ColumnStyle())
        ConLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        ConLyo.ColumnStyles.Add(New ColumnStyle())
        ConLyo.Controls.Add(SelAre, 2, 2)
        ConLyo.Controls.Add(ConChk, 0, 0)
        ConLyo.Controls.Add(ConSav, 2, 3)
        ConLyo.Controls.Add(ConFil, 2, 0)
        ConLyo.Controls.Add(LabFil, 1, 0)
        ConLyo.Controls.Add(ConRng, 2, 1)
        ConLyo.Controls.Add(LabRng, 1, 1)
        ConLyo.Controls.Add(StaRng, 3, 1)
        ConLyo.Controls.Add(Label3, 1, 2)
        ConLyo.Dock = DockStyle.Fill
        ConLyo.Location = New Point(3, 18)
        ConLyo.Name = "ConLyo"
        ConLyo.RowCount = 4
        ConLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        ConLyo.RowStyles.Add(New RowStyle())
        ConLyo.RowStyles.Add(New RowStyle())
        ConLyo.RowStyles.Add(New RowStyle())
        ConLyo.Size = New Size(516, 140)
        ConLyo.TabIndex = 0
        ' 
        ' SelAre
        ' 
        SelAre.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        SelAre.AutoSize = True
        SelAre.BackColor = SystemColors.Control
        SelAre.BorderStyle = BorderStyle.Fixed3D
        SelAre.Cursor = Cursors.Default
        SelAre.Font = New Font("Microsoft Sans Serif", 8.25F)
        SelAre.ForeColor = SystemColors.ControlText
        SelAre.Location = New Point(144, 91)
        SelAre.Margin = New Padding(3)
        SelAre.Name = "SelAre"
        SelAre.Size = New Size(345, 19)
        SelAre.TabIndex = 8
        SelAre.Text = "."
        SelAre.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' ConRng
        ' 
        ConRng.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ConRng.AutoSize = True
        ConRng.BackColor = SystemColors.Control
        ConRng.BorderStyle = BorderStyle.Fixed3D
        ConRng.Cursor = Cursors.Default
        ConRng.Font = New Font("Microsoft Sans Serif", 8.25F)
        ConRng.ForeColor = SystemColors.ControlText
        ConRng.Location = New Point(144, 66)
        ConRng.Margin = New Padding(3)
        ConRng.Name = "ConRng"
        ConRng.Size = New Size(345, 19)
        ConRng.TabIndex = 4
        ConRng.Text = "."
        ConRng.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' LabRng
        ' 
        LabRng.Anchor = AnchorStyles.Right
        LabRng.AutoSize = True
        LabRng.BackColor = SystemColors.Control
        LabRng.Cursor = Cursors.Default
        LabRng.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabRng.ForeColor = SystemColors.ControlText
        LabRng.Location = New Point(36, 67)
        LabRng.Margin = New Padding(2, 0, 2, 0)
        LabRng.Name = "LabRng"
        LabRng.Size = New Size(103, 17)
        LabRng.TabIndex = 5
        LabRng.Text = "Named Range:"
        LabRng.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' StaRng
        ' 
        StaRng.Anchor = AnchorStyles.Left
        StaRng.AutoSize = True
        StaRng.BackColor = SystemColors.Control
        StaRng.Cursor = Cursors.Default
        StaRng.Font = New Font("Microsoft Sans Serif", 8.25F)
        StaRng.ForeColor = SystemColors.ControlText
        StaRng.Location = New Point(494, 67)
        StaRng.Margin = New Padding(2, 0, 2, 0)
        StaRng.Name = "StaRng"
        StaRng.Size = New Size(20, 17)
        StaRng.TabIndex = 6
        StaRng.Text = "..."
        StaRng.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Right
        Label3.AutoSize = True
        Label3.BackColor = SystemColors.Control
        Label3.Cursor = Cursors.Default
        Label3.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label3.ForeColor = SystemColors.ControlText
        Label3.Location = New Point(38, 92)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(101, 17)
        Label3.TabIndex = 7
        Label3.Text = "Selected Area:"
        Label3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PriCreateNew
        ' 
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New Size(534, 328)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(550, 375)
        Name = "PriCreateNew"
        Padding = New Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "..."
        OptFrm.ResumeLayout(False)
        OptFrm.PerformLayout()
        OptLyo.ResumeLayout(False)
        OptLyo.PerformLayout()
        InsFrm.ResumeLayout(False)
        InsFrm.PerformLayout()
        InsLyo.ResumeLayout(False)
        InsLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        ComPan.ResumeLayout(False)
        ComPan.PerformLayout()
        ActFrm.ResumeLayout(False)
        ActFrm.PerformLayout()
        ConLyo.ResumeLayout(False)
        ConLyo.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents OptFrm As GroupBox
    Public WithEvents Label12 As Label
    Public WithEvents StyLst As ComboBox
    Public WithEvents ZomAre As CheckBox
    Public WithEvents ConSav As CheckBox
    Public WithEvents ShoHlp As Button
    Public WithEvents InsPik As Button
    Public WithEvents Label1 As Label
    Public WithEvents HorPos As TextBox
    Public WithEvents InsFrm As GroupBox
    Public WithEvents VerPos As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents SclFac As TextBox
    Public WithEvents Label11 As Label
    Public WithEvents ConChk As Button
    Public WithEvents LabFil As Label
    Public WithEvents ConFil As Label
    Public WithEvents RelPth As CheckBox
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents OptLyo As TableLayoutPanel
    Friend WithEvents ConLyo As TableLayoutPanel
    Friend WithEvents InsLyo As TableLayoutPanel
    Friend WithEvents ActFrm As GroupBox
    Public WithEvents ClsDia As CheckBox
    Friend WithEvents ComPan As Panel
    Public WithEvents ConRng As Label
    Public WithEvents LabRng As Label
    Public WithEvents StaRng As Label
    Public WithEvents SelAre As Label
    Public WithEvents Label3 As Label
End Class
