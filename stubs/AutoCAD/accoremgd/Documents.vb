' Stand-in for AutoCAD's Autodesk.AutoCAD.ApplicationServices (accoremgd.dll): the open drawings
' (Document), their collection with the active one and its DocumentCreated event, and
' Core.Application, through which the code reaches them, the system variables and the version.
' The host (AcadStandIn.Host) opens the drawings; nothing here reads or writes files.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Namespace Autodesk.AutoCAD.ApplicationServices

    ''' <summary>
    ''' One open drawing: its database and its editor, and for the host its full file name (for an
    ''' unsaved drawing a name in the documents folder, with Titled False).
    ''' </summary>
    Public NotInheritable Class Document

        Public ReadOnly Property Database As Database
        Public ReadOnly Property Editor As Editor
        Friend Property FulNam As String
        Friend Property Titled As Boolean
        ' One object a class for the instance command methods run in this drawing.
        Friend ReadOnly CmdObj As New Dictionary(Of Type, Object)

        Friend Sub New(DwgDbs As Database, DwgNam As String, DwgTtl As Boolean)
            Database = DwgDbs
            FulNam = DwgNam
            Titled = DwgTtl
            Editor = New Editor(Me)
        End Sub

    End Class

    Public Delegate Sub DocumentCollectionEventHandler(sender As Object, e As DocumentCollectionEventArgs)

    ''' <summary>
    ''' Arguments of the document events.
    ''' </summary>
    Public Class DocumentCollectionEventArgs
        Inherits EventArgs

        Friend Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' The open drawings, the last opened being the active one.
    ''' </summary>
    Public NotInheritable Class DocumentCollection

        Private ReadOnly DocLst As New List(Of Document)
        Private ActDoc As Document

        Public Event DocumentCreated As DocumentCollectionEventHandler

        Friend Sub New()
        End Sub

        Public ReadOnly Property MdiActiveDocument As Document
            Get
                Return ActDoc
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return DocLst.Count
            End Get
        End Property

        ''' <summary>
        ''' Adds a drawing and makes it the active one and its database the working one.
        ''' </summary>
        Friend Sub Add(NewDoc As Document)
            DocLst.Add(NewDoc)
            ActDoc = NewDoc
            HostApplicationServices.WorkingDatabase = NewDoc.Database
        End Sub

        ''' <summary>
        ''' Raised by the host once a drawing is added, so that the handlers find it active.
        ''' </summary>
        Friend Sub RaiseCreated()
            RaiseEvent DocumentCreated(Me, New DocumentCollectionEventArgs)
        End Sub

    End Class

End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices.Core

    ''' <summary>
    ''' The application as the core assemblies see it.
    ''' </summary>
    Public NotInheritable Class Application

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property DocumentManager As New DocumentCollection

        ''' <summary>
        ''' The value of a system variable: those of the active drawing from its file and database,
        ''' the others from the host's table (AcadStandIn.Host.Variables); an unknown name throws.
        ''' </summary>
        Public Shared Function GetSystemVariable(name As String) As Object
            Return AcadStandIn.Host.GetVariable(name)
        End Function

        ''' <summary>
        ''' Sets a system variable of the host's table; one of the active drawing (read-only) or an
        ''' unknown name throws.
        ''' </summary>
        Public Shared Sub SetSystemVariable(name As String, value As Object)
            AcadStandIn.Host.SetVariable(name, value)
        End Sub

        ''' <summary>Release 24.1.</summary>
        Public Shared ReadOnly Property Version As System.Version
            Get
                Return AcadStandIn.Host.Release
            End Get
        End Property

    End Class

End Namespace
