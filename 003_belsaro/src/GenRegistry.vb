Partial Public Module AppConsSupp

#Region "Registry functions"
    ''' <summary>
    ''' Writes a per-user setting where RegGetValue reads it: under RegBas, then RegApp, then RegGrp,
    ''' e.g. HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Create, value ZomAre. Missing keys are
    ''' created.
    ''' </summary>
    ''' <remarks>Integers are stored as DWORD values; Booleans and text as strings ("True").</remarks>
    Public Sub RegPutValue(RegApp As String, RegGrp As String, RegKey As String, RegVal As Object)
        Dim KeyPth As String = RegBas & RegApp & "\" & RegGrp

        Microsoft.Win32.Registry.SetValue(KeyPth, RegKey, RegVal)
    End Sub
#End Region

End Module
