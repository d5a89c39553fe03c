' A designer-generated form part that declares its radio buttons, cancel button, table layout
' panels and status strip as WithEvents fields, calls InitializeComponent on construction, and
' releases its component container when disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PriStyleMan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents fields, these controls can have their events bound through Handles clauses.
    ''' </summary>
    Friend WithEvents ImgMax As RadioButton
    Friend WithEvents ImgCur As RadioButton

    Friend WithEvents Cancel As Button
    Friend WithEvents StyLyo As TableLayoutPanel
    Friend WithEvents LayLyo As TableLayoutPanel
    Friend WithEvents FntLyo As TableLayoutPanel
    Friend WithEvents InsLyo As TableLayoutPanel
    Friend WithEvents ShtLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents MidLyo As TableLayoutPanel
    Friend WithEvents BakLyo As TableLayoutPanel
    Friend WithEvents ColLyo As TableLayoutPanel
    Friend WithEvents SizLyo As TableLayoutPanel
    Friend WithEvents ProLyo As TableLayoutPanel
    Friend WithEvents RgtLyo As TableLayoutPanel
    Friend WithEvents LinLyo As TableLayoutPanel
    Friend WithEvents DrawLine As RadioButton
    Friend WithEvents DrawPoly As RadioButton
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StrLbl As ToolStripStatusLabel
    Friend WithEvents StaLab As ToolStripStatusLabel

    ''' <summary>
    ''' IsInit starts False and is not changed by any code here.
    ''' </summary>
    Private IsInit As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is disposed only on an explicit Dispose, not from a
            ' finalizer, and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form is still disposed even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
