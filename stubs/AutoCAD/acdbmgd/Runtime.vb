' Stand-in for AutoCAD's Autodesk.AutoCAD.Runtime namespace (acdbmgd.dll): the exception with its
' error status, and the command and extension-application contracts that a host loads.

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("accoremgd")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("acmgd")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("acad")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("AcCoreConsole")>

Namespace Autodesk.AutoCAD.Runtime

    ''' <summary>
    ''' Outcome codes carried by Exception; the message of an exception is the code's name with an
    ''' "e" in front, e.g. "eKeyNotFound".
    ''' </summary>
    Public Enum ErrorStatus
        OK = 0
        NotImplementedYet = 1
        NotApplicable = 2
        InvalidInput = 3
        InvalidOpenState = 8
        NullObjectId = 16
        IllegalEntityType = 21
        KeyNotFound = 22
        DuplicateKey = 23
        InvalidIndex = 24
        AlreadyInDb = 26
        InvalidExtents = 30
        InvalidSymbolTableName = 32
        WrongObjectType = 34
        WrongDatabase = 35
        InvalidDwgVersion = 37
        NotOpenForWrite = 45
        InvalidBlockName = 47
        BadDxfSequence = 52
        WasErased = 80
        NotInDatabase = 82
        UnknownHandle = 13
        NoActiveTransactions = 95
        DuplicateRecordName = 107
        FileNotFound = 110
        UndefinedLineType = 132
        RegappIdNotFound = 133
        InvalidLayer = 146
        FilerError = 53
    End Enum

    ''' <summary>
    ''' The exception thrown by the database and the host; Catch ex As Exception in files that import
    ''' this namespace catches only these.
    ''' </summary>
    Public Class Exception
        Inherits System.Exception

        Private ReadOnly ErrSts As ErrorStatus

        Public Sub New(status As ErrorStatus)
            MyBase.New("e" & status.ToString())
            ErrSts = status
        End Sub

        Public Sub New(status As ErrorStatus, message As String)
            MyBase.New(message)
            ErrSts = status
        End Sub

        Public ReadOnly Property ErrorStatus As ErrorStatus
            Get
                Return ErrSts
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Marks a Public (Shared or instance) Sub as the command GlobalName.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Public NotInheritable Class CommandMethodAttribute
        Inherits Attribute

        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub

        Public ReadOnly Property GlobalName As String
    End Class

    ''' <summary>
    ''' A loaded plug-in's start and end; the host calls Initialize at NETLOAD.
    ''' </summary>
    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

End Namespace
