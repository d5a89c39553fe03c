' Stand-in for AutoCAD's Autodesk.AutoCAD.ApplicationServices.Application (acmgd.dll): the full
' program's application, with what Core.Application has, the partial menus, the COM application
' object that the code reaches late-bound (its title and menu groups), and the dialogs shown over
' the main window. A partial menu file is read as XML whose root element carries the group's Name
' (<MenuGroup Name="BELSARO">); where the root has none, the group takes the file's name.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports AcadStandIn

Namespace Autodesk.AutoCAD.ApplicationServices

    Public NotInheritable Class Application

        Private Shared ReadOnly ComApp As New ComAppObject

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                Return Core.Application.DocumentManager
            End Get
        End Property

        Public Shared Function GetSystemVariable(name As String) As Object
            Return Core.Application.GetSystemVariable(name)
        End Function

        Public Shared ReadOnly Property Version As System.Version
            Get
                Return Core.Application.Version
            End Get
        End Property

        ''' <summary>The COM application object, reached late-bound (Caption, MenuGroups).</summary>
        Public Shared ReadOnly Property AcadApplication As Object
            Get
                Return ComApp
            End Get
        End Property

        ''' <summary>
        ''' Loads a partial menu file as its menu group, unless one of that name is loaded; a missing
        ''' or unreadable file is reported on the command line.
        ''' </summary>
        Public Shared Sub LoadPartialMenu(fileName As String)
            Dim GrpNam As String
            Try
                GrpNam = If(CStr(XDocument.Load(fileName).Root.Attribute("Name")), Path.GetFileNameWithoutExtension(fileName))
            Catch ex As Exception
                Host.Write(vbCr & "Unable to load customization file """ & fileName & """.")
                Return
            End Try
            If Not ComApp.MenuGroups.Any(Function(MnuGrp) String.Equals(MnuGrp.Name, GrpNam, StringComparison.OrdinalIgnoreCase)) Then
                ComApp.MenuGroups.Add(New ComMenuGroup(GrpNam, fileName))
            End If
        End Sub

        ''' <summary>Shows a dialog modally over the main window.</summary>
        Public Shared Function ShowModalDialog(formToShow As Form) As DialogResult
            Return formToShow.ShowDialog(Host.Owner)
        End Function

        ''' <summary>Shows a dialog modelessly over the main window.</summary>
        Public Shared Sub ShowModelessDialog(formToShow As Form)
            formToShow.Show(Host.Owner)
        End Sub

    End Class

End Namespace

Namespace AcadStandIn

    ''' <summary>
    ''' The COM application object: the main window's title and the menu groups, the base group
    ''' ACAD first.
    ''' </summary>
    Public NotInheritable Class ComAppObject

        Public ReadOnly Property Caption As String
            Get
                Return Host.Caption
            End Get
        End Property

        Public ReadOnly Property MenuGroups As New List(Of ComMenuGroup) From {New ComMenuGroup("ACAD", "acad.cuix")}

    End Class

    ''' <summary>
    ''' A loaded menu group: its name and its file.
    ''' </summary>
    Public NotInheritable Class ComMenuGroup

        Public ReadOnly Property Name As String
        Public ReadOnly Property MenuFileName As String

        Friend Sub New(GrpNam As String, FilNam As String)
            Name = GrpNam
            MenuFileName = FilNam
        End Sub

    End Class

End Namespace
