<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SecBlokCount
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
        OrdFrm = New GroupBox()
        OrdLyo = New TableLayoutPanel()
        MovDwn = New Button()
        OrdSrt = New Button()
        MovUpp = New Button()
        BlkFrm = New GroupBox()
        BlkLyo = New TableLayoutPanel()
        BlkLst = New ListBox()
        SelNon = New Button()
        SelAll = New Button()
        InsFrm = New GroupBox()
        InsLyo = New TableLayoutPanel()
        ObjRes = New Label()
        ObjSel = New Button()
        ShoHlp = New Button()
        Cancel = New Button()
        Accept = New Button()
        InfFrm = New GroupBox()
        CntLbl = New Label()
        ExpFrm = New GroupBox()
        ExpLyo = New TableLayoutPanel()
        CntNam = New RadioButton()
        NamCnt = New RadioButton()
        BtnLyo = New TableLayoutPanel()
        FrmLyo = New TableLayoutPanel()
        OrdFrm.SuspendLayout()
        OrdLyo.SuspendLayout()
        BlkFrm.SuspendLayout()
        BlkLyo.SuspendLayout()
        InsFrm.SuspendLayout()
        InsLyo.SuspendLayout()
        InfFrm.SuspendLayout()
        ExpFrm.SuspendLayout()
        ExpLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' OrdFrm
        ' 
        OrdFrm.AutoSize = True
        OrdFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        OrdFrm.BackColor = SystemColors.Control
        OrdFrm.Controls.Add(OrdLyo)
        OrdFrm.Dock = DockStyle.Fill
        OrdFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        OrdFrm.ForeColor = SystemColors.ControlText
        OrdFrm.Location = New Point(230, 57)
        OrdFrm.Name = "OrdFrm"
        OrdFrm.RightToLeft = RightToLeft.No
        OrdFrm.Size = New Size(99, 94)
        OrdFrm.Text = "Order"
        ' 
        ' OrdLyo
        ' 
        OrdLyo.AutoSize = True
        OrdLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        OrdLyo.ColumnCount = 1
        OrdLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        OrdLyo.Controls.Add(MovDwn, 0, 2)
        OrdLyo.Controls.Add(OrdSrt, 0, 0)
        OrdLyo.Controls.Add(MovUpp, 0, 1)
        OrdLyo.Dock = DockStyle.Fill
        OrdLyo.Location = New Point(3, 16)
        OrdLyo.Name = "OrdLyo"
        OrdLyo.RowCount = 3
        OrdLyo.RowStyles.Add(New RowStyle())
        OrdLyo.RowStyles.Add(New RowStyle())
        OrdLyo.RowStyles.Add(New RowStyle())
        OrdLyo.Size = New Size(93, 75)
        ' 
        ' MovDwn
        ' 
        MovDwn.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MovDwn.AutoSize = True
        MovDwn.AutoSizeMode = AutoSizeMode.GrowAndShrink
        MovDwn.BackColor = SystemColors.Control
        MovDwn.Cursor = Cursors.Default
        MovDwn.Font = New Font("Microsoft Sans Serif", 8.25F)
        MovDwn.ForeColor = SystemColors.ControlText
        MovDwn.Location = New Point(3, 51)
        MovDwn.Margin = New Padding(3, 1, 3, 1)
        MovDwn.Name = "MovDwn"
        MovDwn.RightToLeft = RightToLeft.No
        MovDwn.Size = New Size(87, 23)
        MovDwn.Text = "Move Down"
        ' 
        ' OrdSrt
        ' 
        OrdSrt.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        OrdSrt.AutoSize = True
        OrdSrt.AutoSizeMode = AutoSizeMode.GrowAndShrink
        OrdSrt.BackColor = SystemColors.Control
        OrdSrt.Cursor = Cursors.Default
        OrdSrt.Font = New Font("Microsoft Sans Serif", 8.25F)
        OrdSrt.ForeColor = SystemColors.ControlText
        OrdSrt.Location = New Point(3, 1)
        OrdSrt.Margin = New Padding(3, 1, 3, 1)
        OrdSrt.Name = "OrdSrt"
        OrdSrt.RightToLeft = RightToLeft.No
        OrdSrt.Size = New Size(87, 23)
        OrdSrt.Text = "Sort"
        ' 
        ' MovUpp
        ' 
        MovUpp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        MovUpp.AutoSize = True
        MovUpp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        MovUpp.BackColor = SystemColors.Control
        MovUpp.Cursor = Cursors.Default
        MovUpp.Font = New Font("Microsoft Sans Serif", 8.25F)
        MovUpp.ForeColor = SystemColors.ControlText
        MovUpp.Location = New Point(3, 26)
        MovUpp.Margin = New Padding(3, 1, 3, 1)
        MovUpp.Name = "MovUpp"
        MovUpp.RightToLeft = RightToLeft.No
        MovUpp.Size = New Size(87, 23)
        MovUpp.Text = "Move Up"
        ' 
        ' BlkFrm
        ' 
        BlkFrm.AutoSize = True
        BlkFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        BlkFrm.BackColor = SystemColors.Control
        BlkFrm.Controls.Add(BlkLyo)
        BlkFrm.Dock = DockStyle.Fill
        BlkFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        BlkFrm.ForeColor = SystemColors.ControlText
        BlkFrm.Location = New Point(3, 57)
        BlkFrm.Name = "BlkFrm"
        BlkFrm.RightToLeft = RightToLeft.No
        FrmLyo.SetRowSpan(BlkFrm, 3)
        BlkFrm.Size = New Size(221, 274)
        BlkFrm.Text = "Blocks Found"
        ' 
        ' BlkLyo
        ' 
        BlkLyo.AutoSize = True
        BlkLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        BlkLyo.ColumnCount = 2
        BlkLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        BlkLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        BlkLyo.Controls.Add(SelNon, 1, 1)
        BlkLyo.Controls.Add(BlkLst, 0, 0)
        BlkLyo.Controls.Add(SelAll, 0, 1)
        BlkLyo.Dock = DockStyle.Fill
        BlkLyo.Location = New Point(3, 16)
        BlkLyo.Name = "BlkLyo"
        BlkLyo.RowCount = 2
        BlkLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BlkLyo.RowStyles.Add(New RowStyle())
        BlkLyo.Size = New Size(215, 255)
        ' 
        ' BlkLst
        ' 
        BlkLst.BackColor = SystemColors.Window
        BlkLyo.SetColumnSpan(BlkLst, 2)
        BlkLst.Cursor = Cursors.Default
        BlkLst.Dock = DockStyle.Fill
        BlkLst.Font = New Font("Microsoft Sans Serif", 8.25F)
        BlkLst.ForeColor = SystemColors.WindowText
        BlkLst.Location = New Point(3, 3)
        BlkLst.Name = "BlkLst"
        BlkLst.RightToLeft = RightToLeft.No
        BlkLst.SelectionMode = SelectionMode.MultiExtended
        BlkLst.Size = New Size(209, 220)
        ' 
        ' SelNon
        ' 
        SelNon.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        SelNon.AutoSize = True
        SelNon.AutoSizeMode = AutoSizeMode.GrowAndShrink
        SelNon.BackColor = SystemColors.Control
        SelNon.Cursor = Cursors.Default
        SelNon.Font = New Font("Microsoft Sans Serif", 8.25F)
        SelNon.ForeColor = SystemColors.ControlText
        SelNon.Location = New Point(107, 229)
        SelNon.Margin = New Padding(0, 3, 3, 3)
        SelNon.Name = "SelNon"
        SelNon.RightToLeft = RightToLeft.No
        SelNon.Size = New Size(105, 23)
        SelNon.Text = "Clear All"
        ' 
        ' SelAll
        ' 
        SelAll.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        SelAll.AutoSize = True
        SelAll.AutoSizeMode = AutoSizeMode.GrowAndShrink
        SelAll.BackColor = SystemColors.Control
        SelAll.Cursor = Cursors.Default
        SelAll.Font = New Font("Microsoft Sans Serif", 8.25F)
        SelAll.ForeColor = SystemColors.ControlText
        SelAll.Location = New Point(3, 229)
        SelAll.Margin = New Padding(3, 3, 0, 3)
        SelAll.Name = "SelAll"
        SelAll.RightToLeft = RightToLeft.No
        SelAll.Size = New Size(104, 23)
        SelAll.Text = "Select All"
        ' 
        ' InsFrm
        ' 
        InsFrm.AutoSize = True
        InsFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        InsFrm.BackColor = SystemColors.Control
        FrmLyo.SetColumnSpan(InsFrm, 2)
        InsFrm.Controls.Add(InsLyo)
        InsFrm.Dock = DockStyle.Fill
        InsFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        InsFrm.ForeColor = SystemColors.ControlText
        InsFrm.Location = New Point(3, 3)
        InsFrm.Name = "InsFrm"
        InsFrm.RightToLeft = RightToLeft.No
        InsFrm.Size = New Size(326, 48)
        InsFrm.Text = "Insert Objects"
        ' 
        ' InsLyo
        ' 
        InsLyo.AutoSize = True
        InsLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        InsLyo.ColumnCount = 2
        InsLyo.ColumnStyles.Add(New ColumnStyle())
        InsLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        InsLyo.Controls.Add(ObjRes, 1, 0)
        InsLyo.Controls.Add(ObjSel, 0, 0)
        InsLyo.Dock = DockStyle.Fill
        InsLyo.Location = New Point(3, 16)
        InsLyo.Name = "InsLyo"
        InsLyo.RowCount = 1
        InsLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        InsLyo.Size = New Size(320, 29)
        ' 
        ' ObjRes
        ' 
        ObjRes.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ObjRes.AutoSize = True
        ObjRes.BackColor = SystemColors.Control
        ObjRes.Cursor = Cursors.Default
        ObjRes.Font = New Font("Microsoft Sans Serif", 8.25F)
        ObjRes.ForeColor = SystemColors.ControlText
        ObjRes.Location = New Point(65, 8)
        ObjRes.Name = "ObjRes"
        ObjRes.RightToLeft = RightToLeft.No
        ObjRes.Size = New Size(252, 13)
        ObjRes.Text = ":"
        ' 
        ' ObjSel
        ' 
        ObjSel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ObjSel.AutoSize = True
        ObjSel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ObjSel.BackColor = SystemColors.Control
        ObjSel.Cursor = Cursors.Default
        ObjSel.Font = New Font("Microsoft Sans Serif", 8.25F)
        ObjSel.ForeColor = SystemColors.ControlText
        ObjSel.Location = New Point(3, 3)
        ObjSel.Name = "ObjSel"
        ObjSel.RightToLeft = RightToLeft.No
        ObjSel.Size = New Size(56, 23)
        ObjSel.Text = "< Select"
        ' 
        ' ShoHlp
        ' 
        ShoHlp.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ShoHlp.AutoSize = True
        ShoHlp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ShoHlp.BackColor = SystemColors.Control
        ShoHlp.Cursor = Cursors.Default
        ShoHlp.DialogResult = DialogResult.None
        ShoHlp.Font = New Font("Microsoft Sans Serif", 8.25F)
        ShoHlp.ForeColor = SystemColors.ControlText
        ShoHlp.Location = New Point(117, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.RightToLeft = RightToLeft.No
        ShoHlp.Size = New Size(51, 23)
        ShoHlp.Text = "Help ..."
        ' 
        ' Cancel
        ' 
        Cancel.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Cancel.AutoSize = True
        Cancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Cancel.BackColor = SystemColors.Control
        Cancel.Cursor = Cursors.Default
        Cancel.DialogResult = DialogResult.Cancel
        Cancel.Font = New Font("Microsoft Sans Serif", 8.25F)
        Cancel.ForeColor = SystemColors.ControlText
        Cancel.Location = New Point(60, 3)
        Cancel.Name = "Cancel"
        Cancel.RightToLeft = RightToLeft.No
        Cancel.Size = New Size(51, 23)
        Cancel.Text = "Cancel"
        ' 
        ' Accept
        ' 
        Accept.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Accept.AutoSize = True
        Accept.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Accept.BackColor = SystemColors.Control
        Accept.Cursor = Cursors.Default
        Accept.Font = New Font("Microsoft Sans Serif", 8.25F)
        Accept.ForeColor = SystemColors.ControlText
        Accept.Location = New Point(3, 3)
        Accept.Name = "Accept"
        Accept.RightToLeft = RightToLeft.No
        Accept.Size = New Size(51, 23)
        Accept.Text = "OK"
        ' 
        ' InfFrm
        ' 
        InfFrm.AutoSize = True
        InfFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        InfFrm.BackColor = SystemColors.Control
        InfFrm.Controls.Add(CntLbl)
        InfFrm.Dock = DockStyle.Fill
        InfFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        InfFrm.ForeColor = SystemColors.ControlText
        InfFrm.Location = New Point(230, 226)
        InfFrm.Name = "InfFrm"
        InfFrm.RightToLeft = RightToLeft.No
        InfFrm.Size = New Size(99, 105)
        InfFrm.Text = "Information"
        ' 
        ' CntLbl
        ' 
        CntLbl.AutoSize = True
        CntLbl.BackColor = SystemColors.Control
        CntLbl.Cursor = Cursors.Default
        CntLbl.Dock = DockStyle.Fill
        CntLbl.Font = New Font("Microsoft Sans Serif", 8.25F)
        CntLbl.ForeColor = SystemColors.ControlText
        CntLbl.Location = New Point(3, 16)
        CntLbl.Name = "CntLbl"
        CntLbl.RightToLeft = RightToLeft.No
        CntLbl.Size = New Size(0, 13)
        ' 
        ' ExpFrm
        ' 
        ExpFrm.AutoSize = True
        ExpFrm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ExpFrm.BackColor = SystemColors.Control
        ExpFrm.Controls.Add(ExpLyo)
        ExpFrm.Dock = DockStyle.Fill
        ExpFrm.Font = New Font("Microsoft Sans Serif", 8.25F)
        ExpFrm.ForeColor = SystemColors.ControlText
        ExpFrm.Location = New Point(230, 157)
        ExpFrm.Name = "ExpFrm"
        ExpFrm.RightToLeft = RightToLeft.No
        ExpFrm.Size = New Size(99, 63)
        ExpFrm.Text = "Export Order"
        ' 
        ' ExpLyo
        ' 
        ExpLyo.AutoSize = True
        ExpLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        ExpLyo.ColumnCount = 1
        ExpLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        ExpLyo.Controls.Add(CntNam, 0, 1)
        ExpLyo.Controls.Add(NamCnt, 0, 0)
        ExpLyo.Dock = DockStyle.Fill
        ExpLyo.Location = New Point(3, 16)
        ExpLyo.Name = "ExpLyo"
        ExpLyo.RowCount = 2
        ExpLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        ExpLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        ExpLyo.Size = New Size(93, 44)
        ' 
        ' CntNam
        ' 
        CntNam.Anchor = AnchorStyles.Left
        CntNam.AutoSize = True
        CntNam.Location = New Point(3, 24)
        CntNam.Margin = New Padding(3, 2, 3, 3)
        CntNam.Name = "CntNam"
        CntNam.Size = New Size(87, 17)
        CntNam.Text = "Count, Name"
        ' 
        ' NamCnt
        ' 
        NamCnt.Anchor = AnchorStyles.Left
        NamCnt.AutoSize = True
        NamCnt.Checked = True
        NamCnt.Location = New Point(3, 3)
        NamCnt.Margin = New Padding(3, 3, 3, 2)
        NamCnt.Name = "NamCnt"
        NamCnt.Size = New Size(87, 17)
        NamCnt.Text = "Name, Count"
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = AnchorStyles.None
        BtnLyo.AutoSize = True
        BtnLyo.AutoSizeMode = AutoSizeMode.GrowAndShrink
        BtnLyo.ColumnCount = 3
        FrmLyo.SetColumnSpan(BtnLyo, 2)
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 33.3333321F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Location = New Point(80, 337)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        BtnLyo.Size = New Size(171, 29)
        ' 
        ' FrmLyo
        ' 
        FrmLyo.ColumnCount = 2
        FrmLyo.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        FrmLyo.ColumnStyles.Add(New ColumnStyle())
        FrmLyo.Controls.Add(BtnLyo, 0, 4)
        FrmLyo.Controls.Add(OrdFrm, 1, 1)
        FrmLyo.Controls.Add(InsFrm, 0, 0)
        FrmLyo.Controls.Add(BlkFrm, 0, 1)
        FrmLyo.Controls.Add(ExpFrm, 1, 2)
        FrmLyo.Controls.Add(InfFrm, 1, 3)
        FrmLyo.Dock = DockStyle.Fill
        FrmLyo.Location = New Point(0, 0)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 5
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New RowStyle())
        FrmLyo.Size = New Size(332, 369)
        ' 
        ' SecBlokCount
        ' 
        AcceptButton = Accept
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = Cancel
        ClientSize = New Size(332, 369)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(340, 400)
        Name = "SecBlokCount"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "BELSARO Block Count Export"
        OrdFrm.ResumeLayout(False)
        OrdFrm.PerformLayout()
        OrdLyo.ResumeLayout(False)
        OrdLyo.PerformLayout()
        BlkFrm.ResumeLayout(False)
        BlkFrm.PerformLayout()
        BlkLyo.ResumeLayout(False)
        BlkLyo.PerformLayout()
        InsFrm.ResumeLayout(False)
        InsFrm.PerformLayout()
        InsLyo.ResumeLayout(False)
        InsLyo.PerformLayout()
        InfFrm.ResumeLayout(False)
        InfFrm.PerformLayout()
        ExpFrm.ResumeLayout(False)
        ExpFrm.PerformLayout()
        ExpLyo.ResumeLayout(False)
        ExpLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        ResumeLayout(False)
    End Sub
    Public WithEvents OrdFrm As GroupBox
    Public WithEvents MovDwn As Button
    Public WithEvents MovUpp As Button
    Public WithEvents OrdSrt As Button
    Public WithEvents BlkFrm As GroupBox
    Public WithEvents BlkLst As ListBox
    Public WithEvents InsFrm As GroupBox
    Public WithEvents ObjSel As Button
    Public WithEvents ObjRes As Label
    Public WithEvents ShoHlp As Button
    Public WithEvents Cancel As Button
    Public WithEvents Accept As Button
    Public WithEvents InfFrm As GroupBox
    Public WithEvents CntLbl As Label
    Public WithEvents ExpFrm As GroupBox
    Friend WithEvents CntNam As RadioButton
    Friend WithEvents NamCnt As RadioButton
    Public WithEvents SelNon As Button
    Public WithEvents SelAll As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents OrdLyo As TableLayoutPanel
    Friend WithEvents BlkLyo As TableLayoutPanel
    Friend WithEvents InsLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ExpLyo As TableLayoutPanel

End Class
