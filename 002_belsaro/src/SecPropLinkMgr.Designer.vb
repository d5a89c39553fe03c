<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SecPropLinkMgr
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
        Me.SprFrm = New System.Windows.Forms.GroupBox()
        Me.SprLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ChkSta = New System.Windows.Forms.Button()
        Me.ProcFile = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CurRow = New System.Windows.Forms.Label()
        Me.ProcSheet = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CurCol = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.InsertParms = New System.Windows.Forms.GroupBox()
        Me.ExpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpLst = New System.Windows.Forms.ListBox()
        Me.SrcFrm = New System.Windows.Forms.GroupBox()
        Me.SrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ObjProps = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ObjTypes = New System.Windows.Forms.ComboBox()
        Me.RuleLabel = New System.Windows.Forms.Label()
        Me.SecLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExpAdd = New System.Windows.Forms.Button()
        Me.ExpUpd = New System.Windows.Forms.Button()
        Me.ExpDel = New System.Windows.Forms.Button()
        Me.ExpSrt = New System.Windows.Forms.Button()
        Me.ExpClr = New System.Windows.Forms.Button()
        Me.AdvFrm = New System.Windows.Forms.GroupBox()
        Me.AdvLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MoveLeft = New System.Windows.Forms.RadioButton()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.MoveRight = New System.Windows.Forms.RadioButton()
        Me.MoveNone = New System.Windows.Forms.RadioButton()
        Me.MoveUp = New System.Windows.Forms.RadioButton()
        Me.MoveDown = New System.Windows.Forms.RadioButton()
        Me.NumFrm = New System.Windows.Forms.GroupBox()
        Me.NumLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.FactorValue = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.FactorOption = New System.Windows.Forms.ComboBox()
        Me.LnkFrm = New System.Windows.Forms.GroupBox()
        Me.LnkLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CelNam = New System.Windows.Forms.TextBox()
        Me.FileName = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Help = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SprFrm.SuspendLayout()
        Me.SprLyo.SuspendLayout()
        Me.InsertParms.SuspendLayout()
        Me.ExpLyo.SuspendLayout()
        Me.SrcFrm.SuspendLayout()
        Me.SrcLyo.SuspendLayout()
        Me.SecLyo.SuspendLayout()
        Me.AdvFrm.SuspendLayout()
        Me.AdvLyo.SuspendLayout()
        Me.NumFrm.SuspendLayout()
        Me.NumLyo.SuspendLayout()
        Me.LnkFrm.SuspendLayout()
        Me.LnkLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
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
        Me.SprFrm.Size = New System.Drawing.Size(386, 59)
        Me.SprFrm.Text = "Active Spreadsheet"
        '
        'SprLyo
        '
        Me.SprLyo.AutoSize = True
        Me.SprLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SprLyo.ColumnCount = 7
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.SprLyo.Controls.Add(Me.ProcFile, 2, 0)
        Me.SprLyo.Controls.Add(Me.Label6, 1, 1)
        Me.SprLyo.Controls.Add(Me.CurRow, 4, 1)
        Me.SprLyo.Controls.Add(Me.ProcSheet, 2, 1)
        Me.SprLyo.Controls.Add(Me.ChkSta, 0, 0)
        Me.SprLyo.Controls.Add(Me.Label8, 3, 1)
        Me.SprLyo.Controls.Add(Me.CurCol, 6, 1)
        Me.SprLyo.Controls.Add(Me.Label9, 5, 1)
        Me.SprLyo.Controls.Add(Me.Label7, 1, 0)
        Me.SprLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SprLyo.Location = New System.Drawing.Point(3, 16)
        Me.SprLyo.Name = "SprLyo"
        Me.SprLyo.RowCount = 2
        Me.SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SprLyo.Size = New System.Drawing.Size(380, 40)
        '
        'ChkSta
        '
        Me.ChkSta.AutoSize = True
        Me.ChkSta.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ChkSta.BackColor = System.Drawing.SystemColors.Control
        Me.ChkSta.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkSta.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.ChkSta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkSta.Location = New System.Drawing.Point(3, 3)
        Me.ChkSta.Name = "ChkSta"
        Me.ChkSta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprLyo.SetRowSpan(Me.ChkSta, 2)
        Me.ChkSta.Size = New System.Drawing.Size(35, 31)
        Me.ChkSta.Text = "ü"
        '
        'ProcFile
        '
        Me.ProcFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProcFile.BackColor = System.Drawing.SystemColors.Control
        Me.ProcFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SprLyo.SetColumnSpan(Me.ProcFile, 5)
        Me.ProcFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProcFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcFile.Location = New System.Drawing.Point(88, 2)
        Me.ProcFile.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ProcFile.Name = "ProcFile"
        Me.ProcFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcFile.Size = New System.Drawing.Size(289, 16)
        Me.ProcFile.Text = "."
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(44, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.Text = "Sheet:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CurRow
        '
        Me.CurRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CurRow.AutoSize = True
        Me.CurRow.BackColor = System.Drawing.SystemColors.Control
        Me.CurRow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CurRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CurRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CurRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CurRow.Location = New System.Drawing.Point(306, 22)
        Me.CurRow.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CurRow.Name = "CurRow"
        Me.CurRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CurRow.Size = New System.Drawing.Size(16, 15)
        Me.CurRow.Text = "."
        '
        'ProcSheet
        '
        Me.ProcSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProcSheet.BackColor = System.Drawing.SystemColors.Control
        Me.ProcSheet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProcSheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProcSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProcSheet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProcSheet.Location = New System.Drawing.Point(88, 22)
        Me.ProcSheet.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ProcSheet.Name = "ProcSheet"
        Me.ProcSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProcSheet.Size = New System.Drawing.Size(174, 16)
        Me.ProcSheet.Text = "."
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(268, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.Text = "Row:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CurCol
        '
        Me.CurCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CurCol.AutoSize = True
        Me.CurCol.BackColor = System.Drawing.SystemColors.Control
        Me.CurCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CurCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.CurCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CurCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CurCol.Location = New System.Drawing.Point(359, 22)
        Me.CurCol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CurCol.Name = "CurCol"
        Me.CurCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CurCol.Size = New System.Drawing.Size(18, 15)
        Me.CurCol.Text = "."
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(328, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(25, 13)
        Me.Label9.Text = "Col:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(56, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.Text = "File:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(108, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(99, 24)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Accept.Size = New System.Drawing.Size(99, 23)
        Me.Accept.Text = "OK"
        '
        'InsertParms
        '
        Me.InsertParms.AutoSize = False
        Me.InsertParms.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InsertParms.BackColor = System.Drawing.SystemColors.Control
        Me.InsertParms.Controls.Add(Me.ExpLyo)
        Me.InsertParms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InsertParms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.InsertParms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InsertParms.Location = New System.Drawing.Point(3, 68)
        Me.InsertParms.Name = "InsertParms"
        Me.InsertParms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InsertParms.Size = New System.Drawing.Size(386, 412)
        Me.InsertParms.Text = "Expression Properties"
        '
        'ExpLyo
        '
        Me.ExpLyo.AutoSize = True
        Me.ExpLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExpLyo.ColumnCount = 1
        Me.ExpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExpLyo.Controls.Add(Me.ExpLst, 0, 0)
        Me.ExpLyo.Controls.Add(Me.SrcFrm, 0, 2)
        Me.ExpLyo.Controls.Add(Me.RuleLabel, 0, 1)
        Me.ExpLyo.Controls.Add(Me.SecLyo, 0, 6)
        Me.ExpLyo.Controls.Add(Me.AdvFrm, 0, 5)
        Me.ExpLyo.Controls.Add(Me.NumFrm, 0, 4)
        Me.ExpLyo.Controls.Add(Me.LnkFrm, 0, 3)
        Me.ExpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpLyo.Location = New System.Drawing.Point(3, 16)
        Me.ExpLyo.Name = "ExpLyo"
        Me.ExpLyo.RowCount = 7
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExpLyo.Size = New System.Drawing.Size(380, 393)
        '
        'ExpLst
        '
        Me.ExpLst.BackColor = System.Drawing.SystemColors.Window
        Me.ExpLst.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpLst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExpLst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ExpLst.Location = New System.Drawing.Point(3, 3)
        Me.ExpLst.Name = "ExpLst"
        Me.ExpLst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpLst.Size = New System.Drawing.Size(374, 100)
        '
        'SrcFrm
        '
        Me.SrcFrm.AutoSize = False
        Me.SrcFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SrcFrm.BackColor = System.Drawing.SystemColors.Control
        Me.SrcFrm.Controls.Add(Me.SrcLyo)
        Me.SrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SrcFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SrcFrm.Location = New System.Drawing.Point(3, 131)
        Me.SrcFrm.Name = "SrcFrm"
        Me.SrcFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SrcFrm.Size = New System.Drawing.Size(374, 46)
        Me.SrcFrm.Text = "AutoCAD Source Object"
        '
        'SrcLyo
        '
        Me.SrcLyo.AutoSize = True
        Me.SrcLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SrcLyo.ColumnCount = 4
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SrcLyo.Controls.Add(Me.Label22, 0, 0)
        Me.SrcLyo.Controls.Add(Me.ObjProps, 3, 0)
        Me.SrcLyo.Controls.Add(Me.Label23, 2, 0)
        Me.SrcLyo.Controls.Add(Me.ObjTypes, 1, 0)
        Me.SrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcLyo.Location = New System.Drawing.Point(3, 16)
        Me.SrcLyo.Name = "SrcLyo"
        Me.SrcLyo.RowCount = 1
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SrcLyo.Size = New System.Drawing.Size(368, 27)
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(3, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(41, 13)
        Me.Label22.Text = "Object:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ObjProps
        '
        Me.ObjProps.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjProps.BackColor = System.Drawing.SystemColors.Window
        Me.ObjProps.Cursor = System.Windows.Forms.Cursors.Default
        Me.ObjProps.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ObjProps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ObjProps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ObjProps.Location = New System.Drawing.Point(238, 3)
        Me.ObjProps.Name = "ObjProps"
        Me.ObjProps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ObjProps.Size = New System.Drawing.Size(127, 21)
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(183, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.Text = "Property:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ObjTypes
        '
        Me.ObjTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjTypes.BackColor = System.Drawing.SystemColors.Window
        Me.ObjTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.ObjTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ObjTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ObjTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ObjTypes.Location = New System.Drawing.Point(50, 3)
        Me.ObjTypes.Name = "ObjTypes"
        Me.ObjTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ObjTypes.Size = New System.Drawing.Size(127, 21)
        '
        'RuleLabel
        '
        Me.RuleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RuleLabel.BackColor = System.Drawing.SystemColors.Control
        Me.RuleLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RuleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.RuleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RuleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RuleLabel.Location = New System.Drawing.Point(6, 109)
        Me.RuleLabel.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.RuleLabel.Name = "RuleLabel"
        Me.RuleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RuleLabel.Size = New System.Drawing.Size(368, 16)
        Me.RuleLabel.Text = "Rule:"
        '
        'SecLyo
        '
        Me.SecLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecLyo.AutoSize = True
        Me.SecLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SecLyo.ColumnCount = 5
        Me.SecLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SecLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SecLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SecLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SecLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SecLyo.Controls.Add(Me.ExpAdd, 0, 0)
        Me.SecLyo.Controls.Add(Me.ExpUpd, 1, 0)
        Me.SecLyo.Controls.Add(Me.ExpDel, 2, 0)
        Me.SecLyo.Controls.Add(Me.ExpSrt, 3, 0)
        Me.SecLyo.Controls.Add(Me.ExpClr, 4, 0)
        Me.SecLyo.Location = New System.Drawing.Point(3, 360)
        Me.SecLyo.Name = "SecLyo"
        Me.SecLyo.RowCount = 1
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.SecLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.SecLyo.Size = New System.Drawing.Size(374, 30)
        '
        'ExpAdd
        '
        Me.ExpAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpAdd.AutoSize = True
        Me.ExpAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExpAdd.BackColor = System.Drawing.SystemColors.Control
        Me.ExpAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExpAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpAdd.Location = New System.Drawing.Point(3, 3)
        Me.ExpAdd.Name = "ExpAdd"
        Me.ExpAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpAdd.Size = New System.Drawing.Size(68, 23)
        Me.ExpAdd.Text = "Add"
        '
        'ExpUpd
        '
        Me.ExpUpd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpUpd.BackColor = System.Drawing.SystemColors.Control
        Me.ExpUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpUpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExpUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpUpd.Location = New System.Drawing.Point(77, 3)
        Me.ExpUpd.Name = "ExpUpd"
        Me.ExpUpd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpUpd.Size = New System.Drawing.Size(68, 24)
        Me.ExpUpd.Text = "Update"
        '
        'ExpDel
        '
        Me.ExpDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpDel.AutoSize = True
        Me.ExpDel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExpDel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExpDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpDel.Location = New System.Drawing.Point(151, 3)
        Me.ExpDel.Name = "ExpDel"
        Me.ExpDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpDel.Size = New System.Drawing.Size(68, 23)
        Me.ExpDel.Text = "Delete"
        '
        'ExpSrt
        '
        Me.ExpSrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpSrt.AutoSize = True
        Me.ExpSrt.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExpSrt.BackColor = System.Drawing.SystemColors.Control
        Me.ExpSrt.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpSrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExpSrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpSrt.Location = New System.Drawing.Point(225, 3)
        Me.ExpSrt.Name = "ExpSrt"
        Me.ExpSrt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpSrt.Size = New System.Drawing.Size(68, 23)
        Me.ExpSrt.Text = "Sort"
        '
        'ExpClr
        '
        Me.ExpClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpClr.AutoSize = True
        Me.ExpClr.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExpClr.BackColor = System.Drawing.SystemColors.Control
        Me.ExpClr.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExpClr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpClr.Location = New System.Drawing.Point(299, 3)
        Me.ExpClr.Name = "ExpClr"
        Me.ExpClr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExpClr.Size = New System.Drawing.Size(72, 23)
        Me.ExpClr.Text = "Clear"
        '
        'AdvFrm
        '
        Me.AdvFrm.AutoSize = False
        Me.AdvFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AdvFrm.BackColor = System.Drawing.SystemColors.Control
        Me.AdvFrm.Controls.Add(Me.AdvLyo)
        Me.AdvFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.AdvFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AdvFrm.Location = New System.Drawing.Point(3, 312)
        Me.AdvFrm.Name = "AdvFrm"
        Me.AdvFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AdvFrm.Size = New System.Drawing.Size(374, 42)
        Me.AdvFrm.Text = "Cell Advance"
        '
        'AdvLyo
        '
        Me.AdvLyo.AutoSize = True
        Me.AdvLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AdvLyo.ColumnCount = 7
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AdvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AdvLyo.Controls.Add(Me.MoveLeft, 5, 0)
        Me.AdvLyo.Controls.Add(Me.Label26, 0, 0)
        Me.AdvLyo.Controls.Add(Me.MoveRight, 4, 0)
        Me.AdvLyo.Controls.Add(Me.MoveNone, 1, 0)
        Me.AdvLyo.Controls.Add(Me.MoveUp, 3, 0)
        Me.AdvLyo.Controls.Add(Me.MoveDown, 2, 0)
        Me.AdvLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvLyo.Location = New System.Drawing.Point(3, 16)
        Me.AdvLyo.Name = "AdvLyo"
        Me.AdvLyo.RowCount = 1
        Me.AdvLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AdvLyo.Size = New System.Drawing.Size(368, 23)
        '
        'MoveLeft
        '
        Me.MoveLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoveLeft.AutoSize = True
        Me.MoveLeft.Location = New System.Drawing.Point(322, 3)
        Me.MoveLeft.Name = "MoveLeft"
        Me.MoveLeft.Size = New System.Drawing.Size(43, 17)
        Me.MoveLeft.Text = "Left"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(3, 5)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(99, 13)
        Me.Label26.Text = "After adding, move:"
        '
        'MoveRight
        '
        Me.MoveRight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoveRight.AutoSize = True
        Me.MoveRight.Location = New System.Drawing.Point(266, 3)
        Me.MoveRight.Name = "MoveRight"
        Me.MoveRight.Size = New System.Drawing.Size(50, 17)
        Me.MoveRight.Text = "Right"
        '
        'MoveNone
        '
        Me.MoveNone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoveNone.AutoSize = True
        Me.MoveNone.Checked = True
        Me.MoveNone.Location = New System.Drawing.Point(105, 3)
        Me.MoveNone.Name = "MoveNone"
        Me.MoveNone.Size = New System.Drawing.Size(51, 17)
        Me.MoveNone.Text = "None"
        '
        'MoveUp
        '
        Me.MoveUp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoveUp.AutoSize = True
        Me.MoveUp.Location = New System.Drawing.Point(221, 3)
        Me.MoveUp.Name = "MoveUp"
        Me.MoveUp.Size = New System.Drawing.Size(39, 17)
        Me.MoveUp.Text = "Up"
        '
        'MoveDown
        '
        Me.MoveDown.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoveDown.AutoSize = True
        Me.MoveDown.Location = New System.Drawing.Point(162, 3)
        Me.MoveDown.Name = "MoveDown"
        Me.MoveDown.Size = New System.Drawing.Size(53, 17)
        Me.MoveDown.Text = "Down"
        '
        'NumFrm
        '
        Me.NumFrm.AutoSize = False
        Me.NumFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NumFrm.BackColor = System.Drawing.SystemColors.Control
        Me.NumFrm.Controls.Add(Me.NumLyo)
        Me.NumFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NumFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NumFrm.Location = New System.Drawing.Point(3, 260)
        Me.NumFrm.Name = "NumFrm"
        Me.NumFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumFrm.Size = New System.Drawing.Size(374, 46)
        Me.NumFrm.Text = "Numeric Factoring"
        '
        'NumLyo
        '
        Me.NumLyo.AutoSize = True
        Me.NumLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NumLyo.ColumnCount = 4
        Me.NumLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NumLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.NumLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.NumLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.NumLyo.Controls.Add(Me.Label19, 0, 0)
        Me.NumLyo.Controls.Add(Me.FactorValue, 3, 0)
        Me.NumLyo.Controls.Add(Me.Label25, 2, 0)
        Me.NumLyo.Controls.Add(Me.FactorOption, 1, 0)
        Me.NumLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumLyo.Location = New System.Drawing.Point(3, 16)
        Me.NumLyo.Name = "NumLyo"
        Me.NumLyo.RowCount = 1
        Me.NumLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.NumLyo.Size = New System.Drawing.Size(368, 27)
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(3, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.Text = "Factor:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FactorValue
        '
        Me.FactorValue.AcceptsReturn = True
        Me.FactorValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FactorValue.BackColor = System.Drawing.SystemColors.Window
        Me.FactorValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FactorValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FactorValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FactorValue.Location = New System.Drawing.Point(231, 3)
        Me.FactorValue.MaxLength = 0
        Me.FactorValue.Name = "FactorValue"
        Me.FactorValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FactorValue.Size = New System.Drawing.Size(134, 20)
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(188, 7)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.Text = "Value:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FactorOption
        '
        Me.FactorOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FactorOption.BackColor = System.Drawing.SystemColors.Window
        Me.FactorOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.FactorOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FactorOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FactorOption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FactorOption.Location = New System.Drawing.Point(49, 3)
        Me.FactorOption.Name = "FactorOption"
        Me.FactorOption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FactorOption.Size = New System.Drawing.Size(133, 21)
        '
        'LnkFrm
        '
        Me.LnkFrm.AutoSize = False
        Me.LnkFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LnkFrm.BackColor = System.Drawing.SystemColors.Control
        Me.LnkFrm.Controls.Add(Me.LnkLyo)
        Me.LnkFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LnkFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LnkFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LnkFrm.Location = New System.Drawing.Point(3, 183)
        Me.LnkFrm.Name = "LnkFrm"
        Me.LnkFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LnkFrm.Size = New System.Drawing.Size(374, 71)
        Me.LnkFrm.Text = "Excel Linkage"
        '
        'LnkLyo
        '
        Me.LnkLyo.AutoSize = True
        Me.LnkLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LnkLyo.ColumnCount = 2
        Me.LnkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LnkLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LnkLyo.Controls.Add(Me.CelNam, 1, 1)
        Me.LnkLyo.Controls.Add(Me.FileName, 1, 0)
        Me.LnkLyo.Controls.Add(Me.Label20, 0, 0)
        Me.LnkLyo.Controls.Add(Me.Label24, 0, 1)
        Me.LnkLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LnkLyo.Location = New System.Drawing.Point(3, 16)
        Me.LnkLyo.Name = "LnkLyo"
        Me.LnkLyo.RowCount = 2
        Me.LnkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LnkLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LnkLyo.Size = New System.Drawing.Size(368, 52)
        '
        'CelNam
        '
        Me.CelNam.AcceptsReturn = True
        Me.CelNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CelNam.BackColor = System.Drawing.SystemColors.Window
        Me.CelNam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CelNam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CelNam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CelNam.Location = New System.Drawing.Point(61, 29)
        Me.CelNam.MaxLength = 0
        Me.CelNam.Name = "CelNam"
        Me.CelNam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CelNam.Size = New System.Drawing.Size(304, 20)
        '
        'FileName
        '
        Me.FileName.AcceptsReturn = True
        Me.FileName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileName.BackColor = System.Drawing.SystemColors.Window
        Me.FileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileName.Location = New System.Drawing.Point(61, 3)
        Me.FileName.MaxLength = 0
        Me.FileName.Name = "FileName"
        Me.FileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FileName.Size = New System.Drawing.Size(304, 20)
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(0, 6)
        Me.Label20.Margin = New System.Windows.Forms.Padding(0)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.Text = "File Name:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(0, 32)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(58, 13)
        Me.Label24.Text = "Cell Name:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Help
        '
        Me.Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Help.BackColor = System.Drawing.SystemColors.Control
        Me.Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.Help.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Help.Location = New System.Drawing.Point(213, 3)
        Me.Help.Name = "Help"
        Me.Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Help.Size = New System.Drawing.Size(99, 24)
        Me.Help.Text = "Help"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Help, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(38, 486)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(315, 30)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.SprFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.InsertParms, 0, 1)
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(392, 519)
        '
        'SecPropLinkMgr
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(392, 519)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 550)
        Me.Name = "SecPropLinkMgr"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BELSARO Export Properties Expression Manager"
        Me.SprFrm.ResumeLayout(False)
        Me.SprFrm.PerformLayout()
        Me.SprLyo.ResumeLayout(False)
        Me.SprLyo.PerformLayout()
        Me.InsertParms.ResumeLayout(False)
        Me.InsertParms.PerformLayout()
        Me.ExpLyo.ResumeLayout(False)
        Me.ExpLyo.PerformLayout()
        Me.SrcFrm.ResumeLayout(False)
        Me.SrcFrm.PerformLayout()
        Me.SrcLyo.ResumeLayout(False)
        Me.SrcLyo.PerformLayout()
        Me.SecLyo.ResumeLayout(False)
        Me.SecLyo.PerformLayout()
        Me.AdvFrm.ResumeLayout(False)
        Me.AdvFrm.PerformLayout()
        Me.AdvLyo.ResumeLayout(False)
        Me.AdvLyo.PerformLayout()
        Me.NumFrm.ResumeLayout(False)
        Me.NumFrm.PerformLayout()
        Me.NumLyo.ResumeLayout(False)
        Me.NumLyo.PerformLayout()
        Me.LnkFrm.ResumeLayout(False)
        Me.LnkFrm.PerformLayout()
        Me.LnkLyo.ResumeLayout(False)
        Me.LnkLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SprFrm As GroupBox
    Public WithEvents Label6 As Label
    Public WithEvents Label7 As Label
    Public WithEvents ProcFile As Label
    Public WithEvents ProcSheet As Label
    Public WithEvents Label8 As Label
    Public WithEvents CurRow As Label
    Public WithEvents Label9 As Label
    Public WithEvents CurCol As Label
    Public WithEvents Cancel As Button
    Public WithEvents Accept As Button
    Public WithEvents InsertParms As GroupBox
    Public WithEvents SrcFrm As GroupBox
    Public WithEvents Label22 As Label
    Public WithEvents ObjTypes As ComboBox
    Public WithEvents Label23 As Label
    Public WithEvents ObjProps As ComboBox
    Public WithEvents ExpLst As ListBox
    Public WithEvents RuleLabel As Label
    Public WithEvents LnkFrm As GroupBox
    Public WithEvents Label20 As Label
    Public WithEvents FileName As TextBox
    Public WithEvents Label24 As Label
    Public WithEvents CelNam As TextBox
    Public WithEvents NumFrm As GroupBox
    Public WithEvents Label19 As Label
    Public WithEvents FactorOption As ComboBox
    Public WithEvents Label25 As Label
    Public WithEvents FactorValue As TextBox
    Public WithEvents ExpAdd As Button
    Public WithEvents ExpUpd As Button
    Public WithEvents ExpDel As Button
    Public WithEvents ExpSrt As Button
    Public WithEvents ExpClr As Button
    Public WithEvents AdvFrm As GroupBox
    Public WithEvents Label26 As Label
    Public WithEvents Help As Button
    Friend WithEvents MoveNone As RadioButton
    Friend WithEvents MoveDown As RadioButton
    Friend WithEvents MoveUp As RadioButton
    Friend WithEvents MoveRight As RadioButton
    Friend WithEvents MoveLeft As RadioButton
    Public WithEvents ChkSta As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents SecLyo As TableLayoutPanel
    Friend WithEvents ExpLyo As TableLayoutPanel
    Friend WithEvents AdvLyo As TableLayoutPanel
    Friend WithEvents NumLyo As TableLayoutPanel
    Friend WithEvents LnkLyo As TableLayoutPanel
    Friend WithEvents SrcLyo As TableLayoutPanel
    Friend WithEvents SprLyo As TableLayoutPanel
End Class
