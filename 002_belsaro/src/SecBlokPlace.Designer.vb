<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecBlokPlace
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
        Me.Accept = New System.Windows.Forms.Button
        Me.PrmFrm = New System.Windows.Forms.GroupBox
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.BlkCol = New System.Windows.Forms.ComboBox
        Me.BlkLay = New System.Windows.Forms.ComboBox
        Me.BlkRot = New System.Windows.Forms.ComboBox
        Me.BlkScl = New System.Windows.Forms.ComboBox
        Me.BlkElv = New System.Windows.Forms.ComboBox
        Me.BlkVer = New System.Windows.Forms.ComboBox
        Me.BlkHor = New System.Windows.Forms.ComboBox
        Me.BlkNam = New System.Windows.Forms.ComboBox
        Me.LblBlk = New System.Windows.Forms.Label
        Me.LblHor = New System.Windows.Forms.Label
        Me.LblVer = New System.Windows.Forms.Label
        Me.LblElv = New System.Windows.Forms.Label
        Me.LblScl = New System.Windows.Forms.Label
        Me.LblRot = New System.Windows.Forms.Label
        Me.LblLay = New System.Windows.Forms.Label
        Me.LblCol = New System.Windows.Forms.Label
        Me.Cancel = New System.Windows.Forms.Button
        Me.SprFrm = New System.Windows.Forms.GroupBox
        Me.SprLyo = New System.Windows.Forms.TableLayoutPanel
        Me.SprFil = New System.Windows.Forms.Label
        Me.SprLbs = New System.Windows.Forms.Label
        Me.SprRow = New System.Windows.Forms.Label
        Me.SprLbr = New System.Windows.Forms.Label
        Me.SprSht = New System.Windows.Forms.Label
        Me.RefLnk = New System.Windows.Forms.Button
        Me.SprLbf = New System.Windows.Forms.Label
        Me.SprCol = New System.Windows.Forms.Label
        Me.SprLbc = New System.Windows.Forms.Label
        Me.ShoHlp = New System.Windows.Forms.Button
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SprFrm.SuspendLayout()
        Me.SprLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.BackColor = System.Drawing.SystemColors.Control
        Me.Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.Accept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Accept.Size = New System.Drawing.Size(66, 28)
        Me.Accept.Text = "OK"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = False
        Me.PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmFrm.BackColor = System.Drawing.SystemColors.Control
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PrmFrm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrmFrm.Location = New System.Drawing.Point(3, 79)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PrmFrm.Size = New System.Drawing.Size(313, 225)
        Me.PrmFrm.Text = "Block Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 2
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Controls.Add(Me.BlkCol, 1, 7)
        Me.PrmLyo.Controls.Add(Me.BlkLay, 1, 6)
        Me.PrmLyo.Controls.Add(Me.BlkRot, 1, 5)
        Me.PrmLyo.Controls.Add(Me.BlkScl, 1, 4)
        Me.PrmLyo.Controls.Add(Me.BlkElv, 1, 3)
        Me.PrmLyo.Controls.Add(Me.BlkVer, 1, 2)
        Me.PrmLyo.Controls.Add(Me.BlkHor, 1, 1)
        Me.PrmLyo.Controls.Add(Me.BlkNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.LblBlk, 0, 0)
        Me.PrmLyo.Controls.Add(Me.LblHor, 0, 1)
        Me.PrmLyo.Controls.Add(Me.LblVer, 0, 2)
        Me.PrmLyo.Controls.Add(Me.LblElv, 0, 3)
        Me.PrmLyo.Controls.Add(Me.LblScl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.LblRot, 0, 5)
        Me.PrmLyo.Controls.Add(Me.LblLay, 0, 6)
        Me.PrmLyo.Controls.Add(Me.LblCol, 0, 7)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 8
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.PrmLyo.Size = New System.Drawing.Size(307, 206)
        '
        'BlkCol
        '
        Me.BlkCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkCol.BackColor = System.Drawing.SystemColors.Window
        Me.BlkCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkCol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkCol.Location = New System.Drawing.Point(59, 180)
        Me.BlkCol.Name = "BlkCol"
        Me.BlkCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkCol.Size = New System.Drawing.Size(245, 21)
        '
        'BlkLay
        '
        Me.BlkLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkLay.BackColor = System.Drawing.SystemColors.Window
        Me.BlkLay.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkLay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkLay.Location = New System.Drawing.Point(59, 153)
        Me.BlkLay.Name = "BlkLay"
        Me.BlkLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkLay.Size = New System.Drawing.Size(245, 21)
        '
        'BlkRot
        '
        Me.BlkRot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkRot.BackColor = System.Drawing.SystemColors.Window
        Me.BlkRot.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkRot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkRot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkRot.Location = New System.Drawing.Point(59, 128)
        Me.BlkRot.Name = "BlkRot"
        Me.BlkRot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkRot.Size = New System.Drawing.Size(245, 21)
        Me.BlkRot.Text = "0.0"
        '
        'BlkScl
        '
        Me.BlkScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkScl.BackColor = System.Drawing.SystemColors.Window
        Me.BlkScl.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkScl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkScl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkScl.Location = New System.Drawing.Point(59, 103)
        Me.BlkScl.Name = "BlkScl"
        Me.BlkScl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkScl.Size = New System.Drawing.Size(245, 21)
        Me.BlkScl.Text = "1.0"
        '
        'BlkElv
        '
        Me.BlkElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkElv.BackColor = System.Drawing.SystemColors.Window
        Me.BlkElv.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkElv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkElv.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkElv.Location = New System.Drawing.Point(59, 78)
        Me.BlkElv.Name = "BlkElv"
        Me.BlkElv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkElv.Size = New System.Drawing.Size(245, 21)
        Me.BlkElv.Text = "0.0"
        '
        'BlkVer
        '
        Me.BlkVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkVer.BackColor = System.Drawing.SystemColors.Window
        Me.BlkVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkVer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkVer.Location = New System.Drawing.Point(59, 53)
        Me.BlkVer.Name = "BlkVer"
        Me.BlkVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkVer.Size = New System.Drawing.Size(245, 21)
        '
        'BlkHor
        '
        Me.BlkHor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkHor.BackColor = System.Drawing.SystemColors.Window
        Me.BlkHor.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkHor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkHor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkHor.Location = New System.Drawing.Point(59, 28)
        Me.BlkHor.Name = "BlkHor"
        Me.BlkHor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkHor.Size = New System.Drawing.Size(245, 21)
        '
        'BlkNam
        '
        Me.BlkNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkNam.BackColor = System.Drawing.SystemColors.Window
        Me.BlkNam.Cursor = System.Windows.Forms.Cursors.Default
        Me.BlkNam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BlkNam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BlkNam.Location = New System.Drawing.Point(59, 3)
        Me.BlkNam.Name = "BlkNam"
        Me.BlkNam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BlkNam.Size = New System.Drawing.Size(245, 21)
        '
        'LblBlk
        '
        Me.LblBlk.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblBlk.AutoSize = True
        Me.LblBlk.BackColor = System.Drawing.SystemColors.Control
        Me.LblBlk.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblBlk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblBlk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblBlk.Location = New System.Drawing.Point(16, 6)
        Me.LblBlk.Name = "LblBlk"
        Me.LblBlk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblBlk.Size = New System.Drawing.Size(37, 13)
        Me.LblBlk.Text = "Block:"
        Me.LblBlk.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblHor
        '
        Me.LblHor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblHor.AutoSize = True
        Me.LblHor.BackColor = System.Drawing.SystemColors.Control
        Me.LblHor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblHor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblHor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblHor.Location = New System.Drawing.Point(5, 31)
        Me.LblHor.Name = "LblHor"
        Me.LblHor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblHor.Size = New System.Drawing.Size(48, 13)
        Me.LblHor.Text = "X Coord:"
        Me.LblHor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblVer
        '
        Me.LblVer.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblVer.AutoSize = True
        Me.LblVer.BackColor = System.Drawing.SystemColors.Control
        Me.LblVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblVer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblVer.Location = New System.Drawing.Point(5, 56)
        Me.LblVer.Name = "LblVer"
        Me.LblVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblVer.Size = New System.Drawing.Size(48, 13)
        Me.LblVer.Text = "Y Coord:"
        Me.LblVer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblElv
        '
        Me.LblElv.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblElv.AutoSize = True
        Me.LblElv.BackColor = System.Drawing.SystemColors.Control
        Me.LblElv.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblElv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblElv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblElv.Location = New System.Drawing.Point(5, 81)
        Me.LblElv.Name = "LblElv"
        Me.LblElv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblElv.Size = New System.Drawing.Size(48, 13)
        Me.LblElv.Text = "Z Coord:"
        Me.LblElv.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblScl
        '
        Me.LblScl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblScl.AutoSize = True
        Me.LblScl.BackColor = System.Drawing.SystemColors.Control
        Me.LblScl.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblScl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblScl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblScl.Location = New System.Drawing.Point(16, 106)
        Me.LblScl.Name = "LblScl"
        Me.LblScl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblScl.Size = New System.Drawing.Size(37, 13)
        Me.LblScl.Text = "Scale:"
        Me.LblScl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblRot
        '
        Me.LblRot.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblRot.AutoSize = True
        Me.LblRot.BackColor = System.Drawing.SystemColors.Control
        Me.LblRot.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblRot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblRot.Location = New System.Drawing.Point(3, 131)
        Me.LblRot.Name = "LblRot"
        Me.LblRot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRot.Size = New System.Drawing.Size(50, 13)
        Me.LblRot.Text = "Rotation:"
        Me.LblRot.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblLay
        '
        Me.LblLay.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblLay.AutoSize = True
        Me.LblLay.BackColor = System.Drawing.SystemColors.Control
        Me.LblLay.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblLay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblLay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblLay.Location = New System.Drawing.Point(17, 156)
        Me.LblLay.Name = "LblLay"
        Me.LblLay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLay.Size = New System.Drawing.Size(36, 13)
        Me.LblLay.Text = "Layer:"
        Me.LblLay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblCol
        '
        Me.LblCol.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblCol.AutoSize = True
        Me.LblCol.BackColor = System.Drawing.SystemColors.Control
        Me.LblCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblCol.Location = New System.Drawing.Point(19, 184)
        Me.LblCol.Name = "LblCol"
        Me.LblCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCol.Size = New System.Drawing.Size(34, 13)
        Me.LblCol.Text = "Color:"
        Me.LblCol.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(75, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(66, 28)
        Me.Cancel.Text = "Cancel"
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
        Me.SprFrm.Size = New System.Drawing.Size(313, 70)
        Me.SprFrm.Text = "Active Spreadsheet"
        '
        'SprLyo
        '
        Me.SprLyo.AutoSize = True
        Me.SprLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SprLyo.ColumnCount = 7
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SprLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.SprLyo.Controls.Add(Me.SprFil, 2, 0)
        Me.SprLyo.Controls.Add(Me.SprLbs, 1, 1)
        Me.SprLyo.Controls.Add(Me.SprRow, 4, 1)
        Me.SprLyo.Controls.Add(Me.SprLbr, 3, 1)
        Me.SprLyo.Controls.Add(Me.SprSht, 2, 1)
        Me.SprLyo.Controls.Add(Me.RefLnk, 0, 0)
        Me.SprLyo.Controls.Add(Me.SprLbf, 1, 0)
        Me.SprLyo.Controls.Add(Me.SprCol, 6, 1)
        Me.SprLyo.Controls.Add(Me.SprLbc, 5, 1)
        Me.SprLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SprLyo.Location = New System.Drawing.Point(3, 16)
        Me.SprLyo.Name = "SprLyo"
        Me.SprLyo.RowCount = 2
        Me.SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.SprLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.SprLyo.Size = New System.Drawing.Size(307, 51)
        '
        'SprFil
        '
        Me.SprFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SprFil.BackColor = System.Drawing.SystemColors.Control
        Me.SprFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SprLyo.SetColumnSpan(Me.SprFil, 5)
        Me.SprFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprFil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprFil.Location = New System.Drawing.Point(81, 4)
        Me.SprFil.Name = "SprFil"
        Me.SprFil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprFil.Size = New System.Drawing.Size(223, 21)
        Me.SprFil.Text = "."
        '
        'SprLbs
        '
        Me.SprLbs.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SprLbs.AutoSize = True
        Me.SprLbs.BackColor = System.Drawing.SystemColors.Control
        Me.SprLbs.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprLbs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprLbs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprLbs.Location = New System.Drawing.Point(37, 34)
        Me.SprLbs.Name = "SprLbs"
        Me.SprLbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprLbs.Size = New System.Drawing.Size(38, 13)
        Me.SprLbs.Text = "Sheet:"
        Me.SprLbs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SprRow
        '
        Me.SprRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SprRow.BackColor = System.Drawing.SystemColors.Control
        Me.SprRow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SprRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprRow.Location = New System.Drawing.Point(194, 30)
        Me.SprRow.Name = "SprRow"
        Me.SprRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprRow.Size = New System.Drawing.Size(34, 21)
        Me.SprRow.Text = "."
        '
        'SprLbr
        '
        Me.SprLbr.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SprLbr.AutoSize = True
        Me.SprLbr.BackColor = System.Drawing.SystemColors.Control
        Me.SprLbr.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprLbr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprLbr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprLbr.Location = New System.Drawing.Point(151, 34)
        Me.SprLbr.Name = "SprLbr"
        Me.SprLbr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprLbr.Size = New System.Drawing.Size(37, 13)
        Me.SprLbr.Text = "Rows:"
        Me.SprLbr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SprSht
        '
        Me.SprSht.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SprSht.BackColor = System.Drawing.SystemColors.Control
        Me.SprSht.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SprSht.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprSht.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprSht.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprSht.Location = New System.Drawing.Point(81, 30)
        Me.SprSht.Name = "SprSht"
        Me.SprSht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprSht.Size = New System.Drawing.Size(64, 21)
        Me.SprSht.Text = "."
        '
        'RefLnk
        '
        Me.RefLnk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RefLnk.BackColor = System.Drawing.SystemColors.Control
        Me.RefLnk.Cursor = System.Windows.Forms.Cursors.Default
        Me.RefLnk.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.RefLnk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RefLnk.Location = New System.Drawing.Point(3, 3)
        Me.RefLnk.Name = "RefLnk"
        Me.RefLnk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RefLnk.Size = New System.Drawing.Size(28, 24)
        Me.RefLnk.Text = "ü"
        '
        'SprLbf
        '
        Me.SprLbf.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SprLbf.AutoSize = True
        Me.SprLbf.BackColor = System.Drawing.SystemColors.Control
        Me.SprLbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprLbf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprLbf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprLbf.Location = New System.Drawing.Point(49, 8)
        Me.SprLbf.Name = "SprLbf"
        Me.SprLbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprLbf.Size = New System.Drawing.Size(26, 13)
        Me.SprLbf.Text = "File:"
        Me.SprLbf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SprCol
        '
        Me.SprCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SprCol.BackColor = System.Drawing.SystemColors.Control
        Me.SprCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SprCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprCol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprCol.Location = New System.Drawing.Point(270, 30)
        Me.SprCol.Name = "SprCol"
        Me.SprCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprCol.Size = New System.Drawing.Size(34, 21)
        Me.SprCol.Text = "."
        '
        'SprLbc
        '
        Me.SprLbc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SprLbc.AutoSize = True
        Me.SprLbc.BackColor = System.Drawing.SystemColors.Control
        Me.SprLbc.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprLbc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SprLbc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SprLbc.Location = New System.Drawing.Point(234, 34)
        Me.SprLbc.Name = "SprLbc"
        Me.SprLbc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SprLbc.Size = New System.Drawing.Size(30, 13)
        Me.SprLbc.Text = "Cols:"
        Me.SprLbc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.BackColor = System.Drawing.SystemColors.Control
        Me.ShoHlp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ShoHlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ShoHlp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShoHlp.Location = New System.Drawing.Point(147, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShoHlp.Size = New System.Drawing.Size(66, 28)
        Me.ShoHlp.Text = "Help"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = False
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(51, 310)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(216, 34)
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.SprFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(319, 347)
        '
        'SecBlokPlace
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(319, 347)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 375)
        Me.Name = "SecBlokPlace"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BELSARO Block Place"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.SprFrm.ResumeLayout(False)
        Me.SprFrm.PerformLayout()
        Me.SprLyo.ResumeLayout(False)
        Me.SprLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Public WithEvents BlkNam As System.Windows.Forms.ComboBox
    Public WithEvents BlkHor As System.Windows.Forms.ComboBox
    Public WithEvents BlkVer As System.Windows.Forms.ComboBox
    Public WithEvents BlkElv As System.Windows.Forms.ComboBox
    Public WithEvents BlkScl As System.Windows.Forms.ComboBox
    Public WithEvents BlkRot As System.Windows.Forms.ComboBox
    Public WithEvents BlkLay As System.Windows.Forms.ComboBox
    Public WithEvents BlkCol As System.Windows.Forms.ComboBox
    Public WithEvents LblBlk As System.Windows.Forms.Label
    Public WithEvents LblHor As System.Windows.Forms.Label
    Public WithEvents LblVer As System.Windows.Forms.Label
    Public WithEvents LblElv As System.Windows.Forms.Label
    Public WithEvents LblScl As System.Windows.Forms.Label
    Public WithEvents LblRot As System.Windows.Forms.Label
    Public WithEvents LblLay As System.Windows.Forms.Label
    Public WithEvents LblCol As System.Windows.Forms.Label
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents SprFrm As System.Windows.Forms.GroupBox
    Public WithEvents RefLnk As System.Windows.Forms.Button
    Public WithEvents SprLbs As System.Windows.Forms.Label
    Public WithEvents SprLbf As System.Windows.Forms.Label
    Public WithEvents SprFil As System.Windows.Forms.Label
    Public WithEvents SprSht As System.Windows.Forms.Label
    Public WithEvents SprLbr As System.Windows.Forms.Label
    Public WithEvents SprRow As System.Windows.Forms.Label
    Public WithEvents SprLbc As System.Windows.Forms.Label
    Public WithEvents SprCol As System.Windows.Forms.Label
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SprLyo As System.Windows.Forms.TableLayoutPanel
End Class
