Imports System.Net

''' <summary>
''' Licence and registration of the product. What it registers (serial, user name, e-mail and the
''' last status) is kept per user under the product's key, HKEY_CURRENT_USER\Software\AlreMex\BELSARO\Licence,
''' beside the value Server, the address of the licence server (e.g. http://127.0.0.1:8517). The
''' server alone makes a licence valid: activation, deactivation and validation are each a POST to
''' Server/activate, /deactivate and /validate, and only an answer 200 with the body "ok" counts as
''' a yes. No Server value means no server, and then nothing is valid.
''' </summary>
''' <remarks>
''' A BELSARO serial is "BELSARO-" and three groups of four digits, e.g. BELSARO-1234-5678-9012
''' (IsBELSARO). That checks the form only; it never makes a licence valid.
''' </remarks>
Public Class SupExtRegister

    Private Const RegBas As String = "HKEY_CURRENT_USER\Software\AlreMex\"
    Private Const RegGrp As String = "Licence"
    ' Milliseconds a server answer may take before the licence counts as not valid.
    Private Const SrvTim As Integer = 3000

    Private PrdNam As String = ""
    Private PrdKey As String = ""
    Private LicVal As Boolean = False
    Private LicSta As String = "Not registered"

    Public Property SerialNumber As String = ""
    Public Property UserName As String = ""
    Public Property Email As String = ""

    ''' <summary>
    ''' True only after the licence server said yes in this session.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return LicVal
        End Get
    End Property

    ''' <summary>
    ''' Sets the product that the registration belongs to and the key it is kept under.
    ''' </summary>
    Public Sub InitBELSAROProductInfo()
        PrdNam = "BELSARO"
        PrdKey = RegBas & PrdNam & "\" & RegGrp
    End Sub

    ''' <summary>
    ''' Loads the stored registration, then has the server validate it.
    ''' </summary>
    Public Sub Init()
        If PrdKey = "" Then InitBELSAROProductInfo()

        SerialNumber = RegStr("Serial")
        UserName = RegStr("UserName")
        Email = RegStr("Email")
        LicVal = False

        If SerialNumber = "" Then
            LicSta = "Not registered"
        ElseIf SrvPst("validate") Then
            LicVal = True
            LicSta = "Licence valid"
        Else
            LicSta = "Validation failed: " & LicSta
        End If
        RegPut("Status", LicSta)
    End Sub

    ''' <summary>
    ''' Start-up check: validates the stored registration with the server and shows nothing; the
    ''' caller reports a failure. AboFrm, the dialog a user activates from, is not shown here and is
    ''' released.
    ''' </summary>
    ''' <returns>True when the server confirmed the licence</returns>
    Public Function Validate(AboFrm As Form) As Boolean
        Init()
        If AboFrm IsNot Nothing Then AboFrm.Dispose()
        Return LicVal
    End Function

    ''' <summary>
    ''' Status text of the licence, as the About box shows it.
    ''' </summary>
    Public Function Status() As String
        Return PrdNam & " " & LicSta
    End Function

    ''' <summary>
    ''' True when SerialNumber has the form of a BELSARO serial ("BELSARO-" and three groups of four
    ''' digits). Form only: validity comes from the server.
    ''' </summary>
    Public Function IsBELSARO() As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(SerialNumber.Trim.ToUpper, "^BELSARO(-[0-9]{4}){3}$")
    End Function

    ''' <summary>
    ''' Asks the server to activate SerialNumber for UserName and Email; on a yes the registration is
    ''' stored.
    ''' </summary>
    ''' <returns>True when the server activated the licence</returns>
    Public Function Activate() As Boolean
        If PrdKey = "" Then InitBELSAROProductInfo()
        SerialNumber = SerialNumber.Trim.ToUpper
        LicVal = False

        If SrvPst("activate") Then
            LicVal = True
            LicSta = "Licence valid"
            RegPut("Serial", SerialNumber)
            RegPut("UserName", UserName)
            RegPut("Email", Email)
        Else
            LicSta = "Activation failed: " & LicSta
        End If
        RegPut("Status", LicSta)
        Return LicVal
    End Function

    ''' <summary>
    ''' Asks the server to release the licence; on a yes it is no longer valid here. The serial, user
    ''' name and e-mail stay stored for a later activation.
    ''' </summary>
    ''' <returns>True when the server deactivated the licence</returns>
    Public Function Deactivate() As Boolean
        If PrdKey = "" Then InitBELSAROProductInfo()
        Dim RetVal As Boolean = SrvPst("deactivate")

        If RetVal Then
            LicVal = False
            LicSta = "Deactivated"
        Else
            LicSta = "Deactivation failed: " & LicSta
        End If
        RegPut("Status", LicSta)
        Return RetVal
    End Function

    ''' <summary>
    ''' Posts product, serial, user name and e-mail as form data to the server's ActNam address.
    ''' An error, a timeout or any answer but 200 "ok" is a no; LicSta then says why.
    ''' </summary>
    Private Function SrvPst(ActNam As String) As Boolean
        Dim SrvAdr As Uri = Nothing
        ' The setting is read for every request, so a changed address applies at once.
        Dim SrvUri As String = RegStr("Server").Trim.TrimEnd("/"c)

        If SrvUri = "" Then
            LicSta = "no licence server set"
            Return False
        End If
        If Not Uri.TryCreate(SrvUri & "/" & ActNam, UriKind.Absolute, SrvAdr) Then
            LicSta = "licence server address not valid"
            Return False
        End If

        Dim PstStr As String = "product=" & Uri.EscapeDataString(PrdNam) &
                               "&serial=" & Uri.EscapeDataString(SerialNumber) &
                               "&user=" & Uri.EscapeDataString(UserName) &
                               "&email=" & Uri.EscapeDataString(Email)
        Dim PstByt As Byte() = System.Text.Encoding.UTF8.GetBytes(PstStr)

        Try
            Dim SrvReq As HttpWebRequest = CType(WebRequest.Create(SrvAdr), HttpWebRequest)
            SrvReq.Method = "POST"
            SrvReq.ContentType = "application/x-www-form-urlencoded"
            SrvReq.ContentLength = PstByt.Length
            SrvReq.Timeout = SrvTim
            SrvReq.ReadWriteTimeout = SrvTim
            Using ReqStm As Stream = SrvReq.GetRequestStream()
                ReqStm.Write(PstByt, 0, PstByt.Length)
            End Using

            Using SrvRes As HttpWebResponse = CType(SrvReq.GetResponse(), HttpWebResponse)
                Dim ResStr As String
                Using ResRdr As New StreamReader(SrvRes.GetResponseStream())
                    ResStr = ResRdr.ReadToEnd.Trim
                End Using
                If SrvRes.StatusCode = HttpStatusCode.OK And ResStr.ToLower = "ok" Then
                    Return True
                End If
                LicSta = "refused by the licence server"
                Return False
            End Using
        Catch WebErr As WebException
            ' A refusal (403 and the like) arrives here as a protocol error with its response.
            If WebErr.Status = WebExceptionStatus.ProtocolError And WebErr.Response IsNot Nothing Then
                LicSta = "refused by the licence server"
                WebErr.Response.Close()
            Else
                LicSta = "licence server not reachable"
            End If
            Return False
        Catch Exc As Exception
            LicSta = "licence server not reachable"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A text value under the licence key, "" when missing.
    ''' </summary>
    Private Function RegStr(ValNam As String) As String
        Dim RegVal As Object = Microsoft.Win32.Registry.GetValue(PrdKey, ValNam, Nothing)
        If RegVal Is Nothing Then Return ""
        Return RegVal.ToString
    End Function

    ''' <summary>
    ''' Writes a text value under the licence key, making the key if needed.
    ''' </summary>
    Private Sub RegPut(ValNam As String, ValStr As String)
        Microsoft.Win32.Registry.SetValue(PrdKey, ValNam, If(ValStr, ""), Microsoft.Win32.RegistryValueKind.String)
    End Sub

End Class
