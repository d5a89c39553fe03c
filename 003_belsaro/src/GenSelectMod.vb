Partial Public Module AppConsSupp

#Region "Selection dialog"
    ''' <summary>
    ''' Shows a list to pick from, with OK and Cancel; a double-click picks the item at once, and
    ''' Escape cancels.
    ''' </summary>
    ''' <param name="Title">Caption of the dialog.</param>
    ''' <param name="ItmLst">Items to show, in this order.</param>
    ''' <param name="MulSel">True lets several items be picked (Ctrl and Shift).</param>
    ''' <returns>The picked item, several joined with "¦" in list order, or "" when cancelled or
    ''' nothing was picked.</returns>
    Public Function SelectItem(Title As String, ItmLst As List(Of String), MulSel As Boolean) As String
        Dim RtnStr As String = ""

        Using SelFrm As New Form, SelLst As New ListBox, BtnPnl As New FlowLayoutPanel,
            BtnAcc As New Button, BtnCan As New Button

            SelFrm.Name = "SelectItem"
            SelFrm.Text = Title
            SelFrm.FormBorderStyle = FormBorderStyle.SizableToolWindow
            SelFrm.StartPosition = FormStartPosition.CenterScreen
            SelFrm.ShowInTaskbar = False
            SelFrm.ClientSize = New Size(320, 300)

            SelLst.Name = "SelLst"
            SelLst.Dock = DockStyle.Fill
            SelLst.IntegralHeight = False
            SelLst.SelectionMode = If(MulSel, SelectionMode.MultiExtended, SelectionMode.One)
            SelLst.Items.AddRange(ItmLst.ToArray)
            AddHandler SelLst.DoubleClick, Sub(sender As Object, e As EventArgs)
                                               If SelLst.SelectedIndex > -1 Then SelFrm.DialogResult = DialogResult.OK
                                           End Sub

            BtnAcc.Name = "BtnAcc"
            BtnAcc.Text = "OK"
            BtnAcc.DialogResult = DialogResult.OK
            BtnCan.Name = "BtnCan"
            BtnCan.Text = "Cancel"
            BtnCan.DialogResult = DialogResult.Cancel
            BtnPnl.Dock = DockStyle.Bottom
            BtnPnl.FlowDirection = FlowDirection.RightToLeft
            BtnPnl.AutoSize = True
            BtnPnl.Controls.Add(BtnCan)
            BtnPnl.Controls.Add(BtnAcc)

            SelFrm.Controls.Add(SelLst)
            SelFrm.Controls.Add(BtnPnl)
            SelFrm.AcceptButton = BtnAcc
            SelFrm.CancelButton = BtnCan

            If SelFrm.ShowDialog() = DialogResult.OK Then
                Dim SelStr As New List(Of String)
                For Each SelItm As Object In SelLst.SelectedItems
                    SelStr.Add(CStr(SelItm))
                Next
                RtnStr = String.Join("¦", SelStr)
            End If
        End Using
        Return RtnStr
    End Function
#End Region

End Module
