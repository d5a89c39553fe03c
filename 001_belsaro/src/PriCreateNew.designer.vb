<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PriCreateNew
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
        Me.components = New System.ComponentModel.Container()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ClsDia = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.StyLst = New System.Windows.Forms.ComboBox()
        Me.RelPth = New System.Windows.Forms.CheckBox()
        Me.ZomAre = New System.Windows.Forms.CheckBox()
        Me.ConSav = New System.Windows.Forms.CheckBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.InsPik = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HorPos = New System.Windows.Forms.TextBox()
        Me.InsFrm = New System.Windows.Forms.GroupBox()
        Me.InsLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SclFac = New System.Windows.Forms.TextBox()
        Me.VerPos = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ConChk = New System.Windows.Forms.Button()
        Me.LabFil = New System.Windows.Forms.Label()
        Me.ConFil = New System.Windows.Forms.Label()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ComPan = New System.Windows.Forms.Panel()
        Me.ActFrm = New System.Windows.Forms.GroupBox()
        Me.ConLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SelAre = New System.Windows.Forms.Label()
        Me.ConRng = New System.Windows.Forms.Label()
        Me.LabRng = New System.Windows.Forms.Label()
        Me.StaRng = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.InsFrm.SuspendLayout()
        Me.InsLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.ComPan.SuspendLayout()
        Me.ActFrm.SuspendLayout()
        Me.ConLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(63, 27)
        Me.Accept.TabIndex = 0
        Me.Accept.Text = "Start"
        Me.Accept.UseVisualStyleBackColor = False
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(72, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(63, 27)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Exit"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OptFrm
        '
        Me.OptFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptFrm.AutoSize = False
        Me.OptFrm.BackColor = System.Drawing.SystemColors.Control
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OptFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptFrm.Location = New System.Drawing.Point(6, 227)
        Me.OptFrm.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Size = New System.Drawing.Size(516, 53)
        Me.OptFrm.TabIndex = 2
        Me.OptFrm.TabStop = False
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 5
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.Controls.Add(Me.ClsDia, 4, 0)
        Me.OptLyo.Controls.Add(Me.Label12, 0, 0)
        Me.OptLyo.Controls.Add(Me.StyLst, 1, 0)
        Me.OptLyo.Controls.Add(Me.RelPth, 3, 0)
        Me.OptLyo.Controls.Add(Me.ZomAre, 2, 0)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(3, 19)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 1
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Size = New System.Drawing.Size(510, 31)
        Me.OptLyo.TabIndex = 0
        '
        'ClsDia
        '
        Me.ClsDia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ClsDia.AutoSize = True
        Me.ClsDia.BackColor = System.Drawing.SystemColors.Control
        Me.ClsDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClsDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ClsDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClsDia.Location = New System.Drawing.Point(398, 5)
        Me.ClsDia.Name = "ClsDia"
        Me.ClsDia.Size = New System.Drawing.Size(109, 21)
        Me.ClsDia.TabIndex = 0
        Me.ClsDia.Text = "Close Dialog"
        Me.ClsDia.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(3, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 17)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Style:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StyLst
        '
        Me.StyLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StyLst.BackColor = System.Drawing.SystemColors.Window
        Me.StyLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.StyLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StyLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StyLst.Location = New System.Drawing.Point(52, 3)
        Me.StyLst.Name = "StyLst"
        Me.StyLst.Size = New System.Drawing.Size(114, 25)
        Me.StyLst.Sorted = True
        Me.StyLst.TabIndex = 2
        '
        'RelPth
        '
        Me.RelPth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RelPth.AutoSize = True
        Me.RelPth.BackColor = System.Drawing.SystemColors.Control
        Me.RelPth.Cursor = System.Windows.Forms.Cursors.Default
        Me.RelPth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RelPth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RelPth.Location = New System.Drawing.Point(278, 5)
        Me.RelPth.Name = "RelPth"
        Me.RelPth.Size = New System.Drawing.Size(114, 21)
        Me.RelPth.TabIndex = 3
        Me.RelPth.Text = "Relative Path"
        Me.RelPth.UseVisualStyleBackColor = False
        '
        'ZomAre
        '
        Me.ZomAre.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ZomAre.AutoSize = True
        Me.ZomAre.BackColor = System.Drawing.SystemColors.Control
        Me.ZomAre.Cursor = System.Windows.Forms.Cursors.Default
        Me.ZomAre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ZomAre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ZomAre.Location = New System.Drawing.Point(172, 5)
        Me.ZomAre.Name = "ZomAre"
        Me.ZomAre.Size = New System.Drawing.Size(100, 21)
        Me.ZomAre.TabIndex = 4
        Me.ZomAre.Text = "Zoom Area"
        Me.ZomAre.UseVisualStyleBackColor = False
        '
        'ConSav
        '
        Me.ConSav.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ConSav.AutoSize = True
        Me.ConSav.BackColor = System.Drawing.SystemColors.Control
        Me.ConSav.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConSav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ConSav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConSav.Location = New System.Drawing.Point(144, 116)
        Me.ConSav.Name = "ConSav"
        Me.ConSav.Size = New System.Drawing.Size(184, 21)
        Me.ConSav.TabIndex = 1
        Me.ConSav.Text = "Save Excel Spreadsheet"
        Me.ConSav.UseVisualStyleBackColor = False
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(141, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(63, 27)
        Me.ShoHlp.TabIndex = 2
        Me.ShoHlp.Text = "Help ..."
        Me.ShoHlp.UseVisualStyleBackColor = False
        '
        'InsPik
        '
        Me.InsPik.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InsPik.BackColor = System.Drawing.SystemColors.Control
        Me.InsPik.Cursor = System.Windows.Forms.Cursors.Default
        Me.InsPik.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InsPik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InsPik.Location = New System.Drawing.Point(3, 3)
        Me.InsPik.Name = "InsPik"
        Me.InsPik.Size = New System.Drawing.Size(56, 23)
        Me.InsPik.TabIndex = 0
        Me.InsPik.Text = "Pick <"
        Me.TooTip.SetToolTip(Me.InsPik, "Pick the insertion point in the drawing")
        Me.InsPik.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(65, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "X:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HorPos
        '
        Me.HorPos.AcceptsReturn = True
        Me.HorPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorPos.BackColor = System.Drawing.SystemColors.Window
        Me.HorPos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HorPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HorPos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HorPos.Location = New System.Drawing.Point(90, 3)
        Me.HorPos.MaxLength = 0
        Me.HorPos.Name = "HorPos"
        Me.HorPos.Size = New System.Drawing.Size(135, 23)
        Me.HorPos.TabIndex = 4
        Me.HorPos.Text = "0.00"
        Me.HorPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'InsFrm
        '
        Me.InsFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InsFrm.AutoSize = False
        Me.InsFrm.BackColor = System.Drawing.SystemColors.Control
        Me.InsFrm.Controls.Add(Me.InsLyo)
        Me.InsFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InsFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InsFrm.Location = New System.Drawing.Point(6, 170)
        Me.InsFrm.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.InsFrm.Name = "InsFrm"
        Me.InsFrm.Size = New System.Drawing.Size(516, 51)
        Me.InsFrm.TabIndex = 1
        Me.InsFrm.TabStop = False
        Me.InsFrm.Text = "Insertion Parameters"
        '
        'InsLyo
        '
        Me.InsLyo.AutoSize = True
        Me.InsLyo.ColumnCount = 7
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.InsLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.InsLyo.Controls.Add(Me.InsPik, 0, 0)
        Me.InsLyo.Controls.Add(Me.SclFac, 6, 0)
        Me.InsLyo.Controls.Add(Me.VerPos, 4, 0)
        Me.InsLyo.Controls.Add(Me.Label11, 5, 0)
        Me.InsLyo.Controls.Add(Me.HorPos, 2, 0)
        Me.InsLyo.Controls.Add(Me.Label2, 3, 0)
        Me.InsLyo.Controls.Add(Me.Label1, 1, 0)
        Me.InsLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InsLyo.Location = New System.Drawing.Point(3, 19)
        Me.InsLyo.Name = "InsLyo"
        Me.InsLyo.RowCount = 1
        Me.InsLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.InsLyo.Size = New System.Drawing.Size(510, 29)
        Me.InsLyo.TabIndex = 0
        '
        'SclFac
        '
        Me.SclFac.AcceptsReturn = True
        Me.SclFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SclFac.BackColor = System.Drawing.SystemColors.Window
        Me.SclFac.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SclFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SclFac.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SclFac.Location = New System.Drawing.Point(441, 3)
        Me.SclFac.MaxLength = 0
        Me.SclFac.Name = "SclFac"
        Me.SclFac.Size = New System.Drawing.Size(66, 23)
        Me.SclFac.TabIndex = 1
        Me.SclFac.Text = "1.00"
        Me.SclFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VerPos
        '
        Me.VerPos.AcceptsReturn = True
        Me.VerPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerPos.BackColor = System.Drawing.SystemColors.Window
        Me.VerPos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VerPos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VerPos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VerPos.Location = New System.Drawing.Point(256, 3)
        Me.VerPos.MaxLength = 0
        Me.VerPos.Name = "VerPos"
        Me.VerPos.Size = New System.Drawing.Size(135, 23)
        Me.VerPos.TabIndex = 2
        Me.VerPos.Text = "0.00"
        Me.VerPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(397, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 17)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Scale:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(231, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Y:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ConChk
        '
        Me.ConChk.BackColor = System.Drawing.SystemColors.Control
        Me.ConChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConChk.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.ConChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConChk.Location = New System.Drawing.Point(3, 3)
        Me.ConChk.Name = "ConChk"
        Me.ConChk.Size = New System.Drawing.Size(28, 28)
        Me.ConChk.TabIndex = 0
        Me.ConChk.Text = "ü"
        Me.TooTip.SetToolTip(Me.ConChk, "Check Office Application Status")
        Me.ConChk.UseVisualStyleBackColor = False
        '
        'LabFil
        '
        Me.LabFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabFil.AutoSize = True
        Me.LabFil.BackColor = System.Drawing.SystemColors.Control
        Me.LabFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabFil.Location = New System.Drawing.Point(64, 6)
        Me.LabFil.Margin = New System.Windows.Forms.Padding(2, 6, 2, 0)
        Me.LabFil.Name = "LabFil"
        Me.LabFil.Size = New System.Drawing.Size(75, 17)
        Me.LabFil.TabIndex = 3
        Me.LabFil.Text = "File Name:"
        Me.LabFil.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConFil
        '
        Me.ConFil.AutoSize = True
        Me.ConFil.BackColor = System.Drawing.SystemColors.Control
        Me.ConFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ConLyo.SetColumnSpan(Me.ConFil, 2)
        Me.ConFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ConFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConFil.Location = New System.Drawing.Point(144, 3)
        Me.ConFil.Margin = New System.Windows.Forms.Padding(3)
        Me.ConFil.Name = "ConFil"
        Me.ConFil.Size = New System.Drawing.Size(369, 57)
        Me.ConFil.TabIndex = 2
        Me.ConFil.Text = "."
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.InsFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ComPan, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(528, 322)
        Me.FrmLyo.TabIndex = 0
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(160, 286)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(207, 33)
        Me.BtnLyo.TabIndex = 0
        '
        'ComPan
        '
        Me.ComPan.Controls.Add(Me.ActFrm)
        Me.ComPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComPan.Location = New System.Drawing.Point(3, 3)
        Me.ComPan.Name = "ComPan"
        Me.ComPan.Size = New System.Drawing.Size(522, 161)
        Me.ComPan.TabIndex = 3
        '
        'ActFrm
        '
        Me.ActFrm.AutoSize = True
        Me.ActFrm.Controls.Add(Me.ConLyo)
        Me.ActFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActFrm.Location = New System.Drawing.Point(0, 0)
        Me.ActFrm.Name = "ActFrm"
        Me.ActFrm.Size = New System.Drawing.Size(522, 161)
        Me.ActFrm.TabIndex = 0
        Me.ActFrm.TabStop = False
        Me.ActFrm.Text = "Active Spreadsheet"
        '
        'ConLyo
        '
        Me.ConLyo.AutoSize = True
        Me.ConLyo.ColumnCount = 4
        Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ConLyo.Controls.Add(Me.SelAre, 2, 2)
        Me.ConLyo.Controls.Add(Me.ConChk, 0, 0)
        Me.ConLyo.Controls.Add(Me.ConSav, 2, 3)
        Me.ConLyo.Controls.Add(Me.ConFil, 2, 0)
        Me.ConLyo.Controls.Add(Me.LabFil, 1, 0)
        Me.ConLyo.Controls.Add(Me.ConRng, 2, 1)
        Me.ConLyo.Controls.Add(Me.LabRng, 1, 1)
        Me.ConLyo.Controls.Add(Me.StaRng, 3, 1)
        Me.ConLyo.Controls.Add(Me.Label3, 1, 2)
        Me.ConLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConLyo.Location = New System.Drawing.Point(3, 18)
        Me.ConLyo.Name = "ConLyo"
        Me.ConLyo.RowCount = 4
        Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ConLyo.Size = New System.Drawing.Size(516, 140)
        Me.ConLyo.TabIndex = 0
        '
        'SelAre
        '
        Me.SelAre.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelAre.AutoSize = True
        Me.SelAre.BackColor = System.Drawing.SystemColors.Control
        Me.SelAre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SelAre.Cursor = System.Windows.Forms.Cursors.Default
        Me.SelAre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SelAre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelAre.Location = New System.Drawing.Point(144, 91)
        Me.SelAre.Margin = New System.Windows.Forms.Padding(3)
        Me.SelAre.Name = "SelAre"
        Me.SelAre.Size = New System.Drawing.Size(345, 19)
        Me.SelAre.TabIndex = 8
        Me.SelAre.Text = "."
        Me.SelAre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ConRng
        '
        Me.ConRng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConRng.AutoSize = True
        Me.ConRng.BackColor = System.Drawing.SystemColors.Control
        Me.ConRng.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ConRng.Cursor = System.Windows.Forms.Cursors.Default
        Me.ConRng.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ConRng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConRng.Location = New System.Drawing.Point(144, 66)
        Me.ConRng.Margin = New System.Windows.Forms.Padding(3)
        Me.ConRng.Name = "ConRng"
        Me.ConRng.Size = New System.Drawing.Size(345, 19)
        Me.ConRng.TabIndex = 4
        Me.ConRng.Text = "."
        Me.ConRng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabRng
        '
        Me.LabRng.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabRng.AutoSize = True
        Me.LabRng.BackColor = System.Drawing.SystemColors.Control
        Me.LabRng.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabRng.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabRng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabRng.Location = New System.Drawing.Point(36, 67)
        Me.LabRng.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabRng.Name = "LabRng"
        Me.LabRng.Size = New System.Drawing.Size(103, 17)
        Me.LabRng.TabIndex = 5
        Me.LabRng.Text = "Named Range:"
        Me.LabRng.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StaRng
        '
        Me.StaRng.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.StaRng.AutoSize = True
        Me.StaRng.BackColor = System.Drawing.SystemColors.Control
        Me.StaRng.Cursor = System.Windows.Forms.Cursors.Default
        Me.StaRng.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.StaRng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StaRng.Location = New System.Drawing.Point(494, 67)
        Me.StaRng.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.StaRng.Name = "StaRng"
        Me.StaRng.Size = New System.Drawing.Size(20, 17)
        Me.StaRng.TabIndex = 6
        Me.StaRng.Text = "..."
        Me.StaRng.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(38, 92)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Selected Area:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PriCreateNew
        '
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(534, 328)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 375)
        Me.Name = "PriCreateNew"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "..."
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.InsFrm.ResumeLayout(False)
        Me.InsFrm.PerformLayout()
        Me.InsLyo.ResumeLayout(False)
        Me.InsLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ComPan.ResumeLayout(False)
        Me.ComPan.PerformLayout()
        Me.ActFrm.ResumeLayout(False)
        Me.ActFrm.PerformLayout()
        Me.ConLyo.ResumeLayout(False)
        Me.ConLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents OptFrm As System.Windows.Forms.GroupBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents StyLst As System.Windows.Forms.ComboBox
    Public WithEvents ZomAre As System.Windows.Forms.CheckBox
    Public WithEvents ConSav As System.Windows.Forms.CheckBox
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents InsPik As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents HorPos As System.Windows.Forms.TextBox
    Public WithEvents InsFrm As System.Windows.Forms.GroupBox
    Public WithEvents VerPos As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents SclFac As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents ConChk As System.Windows.Forms.Button
    Public WithEvents LabFil As System.Windows.Forms.Label
    Public WithEvents ConFil As System.Windows.Forms.Label
    Public WithEvents RelPth As System.Windows.Forms.CheckBox
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OptLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ConLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InsLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ActFrm As System.Windows.Forms.GroupBox
    Public WithEvents ClsDia As System.Windows.Forms.CheckBox
    Friend WithEvents ComPan As System.Windows.Forms.Panel
    Public WithEvents ConRng As System.Windows.Forms.Label
    Public WithEvents LabRng As System.Windows.Forms.Label
    Public WithEvents StaRng As System.Windows.Forms.Label
    Public WithEvents SelAre As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label

End Class
