''' <summary>
''' The tab control of the annotation link dialog (SecAnnoLinkMake). The designer and the form use
''' only what TabControl has: the tab pages, docking, position, size and SelectedIndex.
''' </summary>
Public Class TabControlX
    Inherits System.Windows.Forms.TabControl

End Class
