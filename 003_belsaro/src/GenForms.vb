Partial Public Module AppConsSupp

#Region "Form functions"
    ''' <summary>
    ''' Recolours a form (or any control) and all the controls on it for AutoCAD's dark theme: dark
    ''' panels, darker input fields and grids, light text.
    ''' </summary>
    ''' <param name="PrcCtl">Form or control to recolour.</param>
    ''' <param name="UseBlu">True for the blue-grey scheme of newer AutoCAD releases, False for the
    ''' neutral grey one.</param>
    Public Sub SetDark(PrcCtl As Control, UseBlu As Boolean)
        Dim BakCol As Color = If(UseBlu, Color.FromArgb(59, 68, 83), Color.FromArgb(51, 51, 51)),
            FldCol As Color = If(UseBlu, Color.FromArgb(42, 49, 61), Color.FromArgb(37, 37, 37)),
            ForCol As Color = Color.FromArgb(245, 245, 245)

        SetDarkControl(PrcCtl, BakCol, FldCol, ForCol)
    End Sub

    Private Sub SetDarkControl(PrcCtl As Control, BakCol As Color, FldCol As Color, ForCol As Color)
        If TypeOf PrcCtl Is TextBoxBase OrElse TypeOf PrcCtl Is ComboBox OrElse TypeOf PrcCtl Is ListBox OrElse
            TypeOf PrcCtl Is ListView OrElse TypeOf PrcCtl Is TreeView OrElse TypeOf PrcCtl Is UpDownBase Then
            PrcCtl.BackColor = FldCol
        ElseIf TypeOf PrcCtl Is DataGridView Then
            ' Only the default styles change, so a cell's own colour (red for edited) stays.
            Dim PrcGrd As DataGridView = DirectCast(PrcCtl, DataGridView)
            PrcGrd.EnableHeadersVisualStyles = False
            PrcGrd.BackgroundColor = FldCol
            PrcGrd.GridColor = BakCol
            PrcGrd.DefaultCellStyle.BackColor = FldCol
            PrcGrd.DefaultCellStyle.ForeColor = ForCol
            PrcGrd.ColumnHeadersDefaultCellStyle.BackColor = BakCol
            PrcGrd.ColumnHeadersDefaultCellStyle.ForeColor = ForCol
            PrcGrd.RowHeadersDefaultCellStyle.BackColor = BakCol
            PrcGrd.RowHeadersDefaultCellStyle.ForeColor = ForCol
        ElseIf TypeOf PrcCtl Is ToolStrip Then
            Dim PrcBar As ToolStrip = DirectCast(PrcCtl, ToolStrip)
            PrcBar.RenderMode = ToolStripRenderMode.System
            PrcBar.BackColor = BakCol
            For Each BarItm As ToolStripItem In PrcBar.Items
                BarItm.ForeColor = ForCol
            Next
        Else
            PrcCtl.BackColor = BakCol
        End If
        PrcCtl.ForeColor = ForCol

        For Each SubCtl As Control In PrcCtl.Controls
            SetDarkControl(SubCtl, BakCol, FldCol, ForCol)
        Next
    End Sub

    ''' <summary>
    ''' Sets a progress bar, keeping the value inside its Minimum and Maximum.
    ''' </summary>
    Public Sub SetValue(PrgBar As ProgressBar, NewVal As Integer)
        PrgBar.Value = Math.Max(PrgBar.Minimum, Math.Min(PrgBar.Maximum, NewVal))
    End Sub
#End Region

End Module
