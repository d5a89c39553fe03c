Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppAbout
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
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents PrdNam As System.Windows.Forms.Label
    Friend WithEvents FilVer As System.Windows.Forms.Label
    Friend WithEvents ComNam As System.Windows.Forms.Label
    Friend WithEvents CpyWrt As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppAbout))
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrdDes = New System.Windows.Forms.Label()
        Me.DllDat = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.PrdNam = New System.Windows.Forms.Label()
        Me.FilVer = New System.Windows.Forms.Label()
        Me.CpyWrt = New System.Windows.Forms.Label()
        Me.ComNam = New System.Windows.Forms.Label()
        Me.UserNameLab = New System.Windows.Forms.Label()
        Me.UserName = New System.Windows.Forms.TextBox()
        Me.EmailLab = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.AppSerialLab = New System.Windows.Forms.Label()
        Me.AppSerial = New System.Windows.Forms.TextBox()
        Me.ActivateButton = New System.Windows.Forms.Button()
        Me.AppSta = New System.Windows.Forms.Label()
        Me.FrmLyo.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 3
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrdDes, 2, 5)
        Me.FrmLyo.Controls.Add(Me.DllDat, 2, 2)
        Me.FrmLyo.Controls.Add(Me.LogoPictureBox, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrdNam, 2, 0)
        Me.FrmLyo.Controls.Add(Me.FilVer, 2, 1)
        Me.FrmLyo.Controls.Add(Me.CpyWrt, 2, 3)
        Me.FrmLyo.Controls.Add(Me.ComNam, 2, 4)
        Me.FrmLyo.Controls.Add(Me.UserNameLab, 1, 6)
        Me.FrmLyo.Controls.Add(Me.UserName, 2, 6)
        Me.FrmLyo.Controls.Add(Me.EmailLab, 1, 7)
        Me.FrmLyo.Controls.Add(Me.Email, 2, 7)
        Me.FrmLyo.Controls.Add(Me.AppSerialLab, 1, 8)
        Me.FrmLyo.Controls.Add(Me.AppSerial, 2, 8)
        Me.FrmLyo.Controls.Add(Me.ActivateButton, 2, 9)
        Me.FrmLyo.Controls.Add(Me.AppSta, 2, 10)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(11, 11)
        Me.FrmLyo.Margin = New System.Windows.Forms.Padding(6)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 10
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(1349, 491)
        Me.FrmLyo.TabIndex = 0
        '
        'PrdDes
        '
        Me.PrdDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrdDes.Location = New System.Drawing.Point(425, 221)
        Me.PrdDes.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.PrdDes.MaximumSize = New System.Drawing.Size(0, 31)
        Me.PrdDes.Name = "PrdDes"
        Me.PrdDes.Size = New System.Drawing.Size(918, 31)
        Me.PrdDes.TabIndex = 0
        Me.PrdDes.Text = "Description"
        Me.PrdDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DllDat
        '
        Me.DllDat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DllDat.Location = New System.Drawing.Point(425, 92)
        Me.DllDat.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.DllDat.MaximumSize = New System.Drawing.Size(0, 31)
        Me.DllDat.Name = "DllDat"
        Me.DllDat.Size = New System.Drawing.Size(918, 31)
        Me.DllDat.TabIndex = 1
        Me.DllDat.Text = "DateTime"
        Me.DllDat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogoPictureBox.Image = CType(resources.GetObject("LogoPictureBox.Image"), System.Drawing.Image)
        Me.LogoPictureBox.Location = New System.Drawing.Point(6, 6)
        Me.LogoPictureBox.Margin = New System.Windows.Forms.Padding(6)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.FrmLyo.SetRowSpan(Me.LogoPictureBox, 6)
        Me.LogoPictureBox.Size = New System.Drawing.Size(231, 258)
        Me.LogoPictureBox.TabIndex = 2
        Me.LogoPictureBox.TabStop = False
        '
        'PrdNam
        '
        Me.PrdNam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrdNam.Location = New System.Drawing.Point(425, 6)
        Me.PrdNam.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.PrdNam.MaximumSize = New System.Drawing.Size(0, 31)
        Me.PrdNam.Name = "PrdNam"
        Me.PrdNam.Size = New System.Drawing.Size(918, 31)
        Me.PrdNam.TabIndex = 3
        Me.PrdNam.Text = "Product Name"
        Me.PrdNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FilVer
        '
        Me.FilVer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilVer.Location = New System.Drawing.Point(425, 49)
        Me.FilVer.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.FilVer.MaximumSize = New System.Drawing.Size(0, 31)
        Me.FilVer.Name = "FilVer"
        Me.FilVer.Size = New System.Drawing.Size(918, 31)
        Me.FilVer.TabIndex = 4
        Me.FilVer.Text = "Version"
        Me.FilVer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CpyWrt
        '
        Me.CpyWrt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CpyWrt.Location = New System.Drawing.Point(425, 135)
        Me.CpyWrt.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.CpyWrt.MaximumSize = New System.Drawing.Size(0, 31)
        Me.CpyWrt.Name = "CpyWrt"
        Me.CpyWrt.Size = New System.Drawing.Size(918, 31)
        Me.CpyWrt.TabIndex = 5
        Me.CpyWrt.Text = "Copyright"
        Me.CpyWrt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComNam
        '
        Me.ComNam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComNam.Location = New System.Drawing.Point(425, 178)
        Me.ComNam.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.ComNam.MaximumSize = New System.Drawing.Size(0, 31)
        Me.ComNam.Name = "ComNam"
        Me.ComNam.Size = New System.Drawing.Size(918, 31)
        Me.ComNam.TabIndex = 6
        Me.ComNam.Text = "Company Name"
        Me.ComNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UserNameLab
        '
        Me.UserNameLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.UserNameLab.AutoSize = True
        Me.UserNameLab.Location = New System.Drawing.Point(294, 276)
        Me.UserNameLab.Margin = New System.Windows.Forms.Padding(4)
        Me.UserNameLab.Name = "UserNameLab"
        Me.UserNameLab.Size = New System.Drawing.Size(116, 25)
        Me.UserNameLab.TabIndex = 22
        Me.UserNameLab.Text = "User Name:"
        '
        'UserName
        '
        Me.UserName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UserName.Location = New System.Drawing.Point(418, 274)
        Me.UserName.Margin = New System.Windows.Forms.Padding(4)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(501, 29)
        Me.UserName.TabIndex = 24
        '
        'EmailLab
        '
        Me.EmailLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EmailLab.AutoSize = True
        Me.EmailLab.Location = New System.Drawing.Point(344, 313)
        Me.EmailLab.Margin = New System.Windows.Forms.Padding(4)
        Me.EmailLab.Name = "EmailLab"
        Me.EmailLab.Size = New System.Drawing.Size(66, 25)
        Me.EmailLab.TabIndex = 23
        Me.EmailLab.Text = "Email:"
        '
        'Email
        '
        Me.Email.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Email.Location = New System.Drawing.Point(418, 311)
        Me.Email.Margin = New System.Windows.Forms.Padding(4)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(501, 29)
        Me.Email.TabIndex = 25
        '
        'AppSerialLab
        '
        Me.AppSerialLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AppSerialLab.AutoSize = True
        Me.AppSerialLab.Location = New System.Drawing.Point(247, 350)
        Me.AppSerialLab.Margin = New System.Windows.Forms.Padding(4)
        Me.AppSerialLab.Name = "AppSerialLab"
        Me.AppSerialLab.Size = New System.Drawing.Size(163, 25)
        Me.AppSerialLab.TabIndex = 19
        Me.AppSerialLab.Text = "Application Serial"
        '
        'AppSerial
        '
        Me.AppSerial.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AppSerial.Location = New System.Drawing.Point(418, 348)
        Me.AppSerial.Margin = New System.Windows.Forms.Padding(4)
        Me.AppSerial.Name = "AppSerial"
        Me.AppSerial.Size = New System.Drawing.Size(501, 29)
        Me.AppSerial.TabIndex = 18
        '
        'ActivateButton
        '
        Me.ActivateButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ActivateButton.Location = New System.Drawing.Point(420, 387)
        Me.ActivateButton.Margin = New System.Windows.Forms.Padding(6)
        Me.ActivateButton.Name = "ActivateButton"
        Me.ActivateButton.Size = New System.Drawing.Size(385, 42)
        Me.ActivateButton.TabIndex = 21
        Me.ActivateButton.Text = "Activate"
        Me.ActivateButton.UseVisualStyleBackColor = True
        '
        'AppSta
        '
        Me.AppSta.AutoSize = True
        Me.AppSta.Location = New System.Drawing.Point(425, 441)
        Me.AppSta.Margin = New System.Windows.Forms.Padding(11, 6, 6, 6)
        Me.AppSta.Name = "AppSta"
        Me.AppSta.Size = New System.Drawing.Size(0, 25)
        Me.AppSta.TabIndex = 26
        '
        'AppAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1371, 513)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AppAbout"
        Me.Padding = New System.Windows.Forms.Padding(11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About ..."
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DllDat As System.Windows.Forms.Label
    Friend WithEvents PrdDes As System.Windows.Forms.Label
    Friend WithEvents AppSerial As TextBox
    Friend WithEvents AppSerialLab As Label
    Friend WithEvents AppSta As Label
    Friend WithEvents ActivateButton As Button
    Friend WithEvents UserNameLab As Label
    Friend WithEvents EmailLab As Label
    Friend WithEvents UserName As TextBox
    Friend WithEvents Email As TextBox
End Class
