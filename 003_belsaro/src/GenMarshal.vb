Imports System.Runtime.InteropServices

Partial Public Module AppConsSupp

#Region "COM object functions"
    ''' <summary>
    ''' Returns the running instance of a COM server, e.g. "Excel.Application". Throws when none is
    ''' running, so that callers can start one with CreateNewObject.
    ''' </summary>
    ''' <remarks>
    ''' Mono keeps no running-object table and throws NotImplementedException. There the server runs
    ''' while a process named by the ProgId's first part (EXCEL) runs; only then is a new object
    ''' created instead, which the Excel stand-in makes a view of the one running Excel.
    ''' </remarks>
    Public Function GetActiveObject(ProgId As String) As Object
        Dim RtnObj As Object

        Try
            RtnObj = Marshal.GetActiveObject(ProgId)
        Catch ExcSub1 As NotImplementedException
            If Process.GetProcessesByName(ProgId.Split("."c)(0).ToUpperInvariant()).Length = 0 Then Throw New COMException("Operation unavailable", &H800401E3)
            RtnObj = CreateObject(ProgId)
        End Try
        Return RtnObj
    End Function

    ''' <summary>
    ''' Starts a new instance of a COM server.
    ''' </summary>
    Public Function CreateNewObject(ProgId As String) As Object
        Return CreateObject(ProgId)
    End Function

    ''' <summary>
    ''' Lets go of a COM reference. Nothing and managed objects (the stand-ins) have nothing to
    ''' release and are left alone.
    ''' </summary>
    Public Sub ReleaseObject(ComObj As Object)
        If ComObj IsNot Nothing AndAlso Marshal.IsComObject(ComObj) Then Marshal.ReleaseComObject(ComObj)
    End Sub
#End Region

End Module
