Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.DatabaseServices

Imports System.Net
Partial Public Module AppConsSupp

#Region "File access functions"
    Public Function FileExists(ChkFil As String) As Boolean
        Dim RtnBol As Boolean
        Dim FilExi As Boolean = False
        '-- HTTP supported
        If ChkFil.ToUpper.StartsWith("HTTP") Then
            Try
                Dim WebInf As Tuple(Of Boolean, Long, Date) = WebFileInfo(ChkFil)
                RtnBol = WebInf IsNot Nothing AndAlso WebInf.Item1
            Catch ExcWeb As WebException
                RtnBol = False
            End Try
        Else
            FilExi = System.IO.File.Exists(ChkFil)
            RtnBol = FilExi
        End If
        Return RtnBol
    End Function

    ''' <summary>
    ''' Tests for a lock by opening the file for read and write with no sharing allowed. Any
    ''' failure, including access denial, counts as in use. Web names and local files that do not
    ''' exist return False.
    ''' </summary>
    Public Function FileInUse(ChkFil As String) As Boolean
        Dim RtnBol As Boolean = False
        '-- HTTP not supported
        If Not ChkFil.ToUpper.StartsWith("HTTP") Then
            If System.IO.File.Exists(ChkFil) Then
                Try
                    Using MyFso = System.IO.File.Open(ChkFil,
                        System.IO.FileMode.Open,
                        System.IO.FileAccess.ReadWrite,
                        System.IO.FileShare.None)
                        MyFso.Close()
                    End Using

                Catch
                    RtnBol = True
                End Try
            End If
        End If
        Return RtnBol
    End Function

    ''' <summary>
    ''' Web names take the Last-Modified time from WebFileInfo, whose request errors are not caught
    ''' here; local names use the last write time.
    ''' </summary>
    Public Function FileTime(ChkFil As String) As Date
        Dim RtnDat As Date
        Dim FleDat As Date = Nothing
        '-- HTTP supported
        If ChkFil.ToUpper.StartsWith("HTTP") Then
            RtnDat = WebFileInfo(ChkFil).Item3
        Else
            ' The round trip through ToString and CDate uses the current culture's general format,
            ' so the returned time keeps whole seconds and loses fractions.
            FleDat = CDate(System.IO.File.GetLastWriteTime(ChkFil).ToString)
            RtnDat = FleDat
        End If
        Return RtnDat
    End Function
#End Region

#Region "Relative files functions"
    ''' <summary>
    ''' Return path based on origin file.
    ''' </summary>
    ''' <param name="BasNam">Original name.</param>
    ''' <param name="RelNam">Relative name.</param>
    ''' <returns>Revised name.</returns>
    ''' <remarks>'''Sub/child files</remarks>
    Public Function GetRelativeRev(ByVal BasNam As String, ByVal RelNam As String) As String
        Dim RtnVal As String = ""
        Dim RtnDir As String = System.IO.Path.GetDirectoryName(BasNam)
        ' A separator is appended only when the directory lacks one, so the join below always has
        ' exactly one separator between directory and relative name.
        RtnDir = CStr(RtnDir & IIf(RtnDir.EndsWith(IO.Path.DirectorySeparatorChar), "", IO.Path.DirectorySeparatorChar))
        Try
            ' Backslashes in RelNam become the platform separator, and GetFullPath folds "." and
            ' ".." segments: base "C:\Jobs\A\plan.dwg" with "..\img\logo.png" gives
            ' "C:\Jobs\img\logo.png". An invalid path raises here and leaves the empty string as
            ' the result.
            RtnVal = System.IO.Path.GetFullPath(RtnDir & RelNam.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Catch ExcSub1 As Exception

        End Try
        Return RtnVal
    End Function

    ''' <summary>
    ''' Check if name is relative.
    ''' </summary>
    ''' <param name="ChkNam">Name to check.</param>
    ''' <returns>True: relative, False: absolute</returns>
    ''' <remarks></remarks>
    Public Function IsRelativeName(ByVal ChkNam As String) As Boolean
        Dim RelBol As Boolean = False

        ' Names starting with "." are relative, as are names without a colon that are not "\\"
        ' network paths or "/" rooted paths. A name with a colon counts as relative only when it
        ' has no directory part.
        If ChkNam.StartsWith(".") Then
            RelBol = True
        ElseIf Not ChkNam.Contains(":") Then
            If Not ChkNam.StartsWith("\\") AndAlso Not ChkNam.StartsWith("/") Then
                RelBol = True
            End If
        Else
            ' Example: "D:\dwg\x.dwg" has directory "D:\dwg", so it stays absolute.
            If System.IO.Path.GetDirectoryName(ChkNam) = "" Then
                RelBol = True
            End If
        End If


        Return RelBol
    End Function
#End Region

#Region "Web file access function"
    ''' <summary>
    ''' Get web file information.
    ''' </summary>
    ''' <param name="WebUri">Web address</param>
    ''' <returns>Tuple(of ok, length, last modified time</returns>
    ''' <remarks>
    ''' Usage
    ''' Dim WebInfo As Tuple(Of Boolean, Long, DateTime)
    ''' WebInfo = WebFileInfo(WebPath)
    ''' If WebInfo.Item1 Then console.writeline("Message content")
    ''' </remarks>
    Public Function WebFileInfo(ByVal WebUri As String) As Tuple(Of Boolean, Long, Date)
        ' GetResponse raises WebException for error statuses, so the Nothing result below is
        ' reached only for success codes other than OK.
        Dim Hwr As HttpWebRequest = WebRequest.Create(WebUri)
        Dim Hwp As HttpWebResponse = Hwr.GetResponse()
        Dim RtnTpl As Tuple(Of Boolean, Long, Date) = Nothing
        If Hwp.StatusCode = HttpStatusCode.OK Then
            ' ContentLength is -1 when the server sends no length header, and LastModified falls
            ' back to the current time when the header is absent, so neither value proves the
            ' server reported it.
            Dim FleSiz = Hwp.ContentLength
            Dim FleDat = Hwp.LastModified
            RtnTpl = New Tuple(Of Boolean, Long, Date)(True, FleSiz, FleDat)
        End If
        ' Closing releases the connection so later requests can reuse it.
        Hwp.Close()
        Return RtnTpl
    End Function
#End Region

#Region "Registry functions"
    Public Function RegGetValue(RegApp As String, RegGrp As Object, RegKey As Object, DefVal As Object) As Object
        Dim RtnObj As Object

        ' Example: RegApp "Tool" and RegGrp "Paths" give RegBas & "Tool\Paths". Only the local
        ' copy of RegGrp changes.
        RegGrp = RegBas & RegApp & "\" & RegGrp
        ' The first read uses Nothing as its default, so a missing key and a missing value both
        ' show as Nothing and yield DefVal. Only a present value triggers the second read.
        If My.Computer.Registry.GetValue(CStr(RegGrp), CStr(RegKey), Nothing) Is Nothing Then
            RtnObj = DefVal
        Else
            RtnObj = Microsoft.Win32.Registry.GetValue(CStr(RegGrp), CStr(RegKey), DefVal)
        End If
        Return RtnObj
    End Function
#End Region

#Region "Text processing funtions"
    ''' <summary>
    ''' Nothing and "" are invalid. Whitespace-only text counts as valid in both functions.
    ''' </summary>
    Public Function IsInvalid(PrcStr As String) As Boolean
        Return String.IsNullOrEmpty(PrcStr)
    End Function

    Public Function IsValid(PrcStr As String) As Boolean
        Return Not String.IsNullOrEmpty(PrcStr)
    End Function

    Public Function StripSpecial(OrgStr As String, Optional KepChr As String = "") As String
        ' Only the characters in this list are removed; letters, digits and any other symbols pass
        ' through. Chr(34) is the double quote.
        Dim RemChr As New List(Of String)(New String() {".", ",", "<", ">", ":", "?", Chr(34), "/",
                                              "{", "[", "}", "]", "`", "~", "!", "@", "#", "$", "%", "^",
                                              "&", "*", "(", ")", "_", "-", "+", "=", "|",
                                              " ", "\", "°", "'"}),
            RtnStr As String = CStr(OrgStr.Clone)
        ' Characters found in KepChr are skipped. For example, StripSpecial("A-1.2 x", "-") drops
        ' the point and the space but keeps the hyphen, giving "A-12x". Replace removes every
        ' occurrence at once, so each While body runs once per character present.
        If IsValid(KepChr) Then
            For Each CutChr As String In RemChr
                If Not KepChr.Contains(CutChr) Then
                    While RtnStr.Contains(CutChr)
                        RtnStr = RtnStr.Replace(CutChr, "")
                    End While
                End If
            Next
        Else
            For Each CutChr In RemChr
                While RtnStr.Contains(CutChr)
                    RtnStr = RtnStr.Replace(CutChr, "")
                End While
            Next
        End If
        Return RtnStr
    End Function

    ''' <summary>
    ''' Strip &0 from text.
    ''' </summary>
    ''' <param name="PrcStr">String to clean</param>
    ''' <returns>Clean string</returns>
    ''' <remarks></remarks>
    Public Function StripTerminator(PrcStr As String) As String
        Dim RtnStr As String = CStr(PrcStr.Clone),
            TreInx As Integer = PrcStr.IndexOf(ChrW(0))

        ' Text is cut at the first NUL, as found in fixed-size buffers such as the metafile font
        ' name. Without a NUL the whole string is trimmed instead. Either way every CR and LF is
        ' then removed, so "ab" followed by CR LF becomes "ab".
        If TreInx > -1 Then
            RtnStr = PrcStr.Substring(0, TreInx)
        Else
            RtnStr = PrcStr.Trim
        End If

        RtnStr = RtnStr.Replace(vbLf, "")
        RtnStr = RtnStr.Replace(vbCr, "")

        Return RtnStr
    End Function
#End Region

#Region "Data type conversions"
    ''' <summary>
    ''' Convert string to double.
    ''' </summary>
    ''' <param name="PrcStr">String to convert.</param>
    ''' <returns>Double value.</returns>
    ''' <remarks></remarks>
    Public Function ToDouble(PrcStr As String) As Double
        Dim PntRsc As Double = 0.0
        If IsValid(PrcStr) Then
            ' Every "+" is removed before the test, so "+12.5" parses as 12.5. Text that IsNumeric
            ' rejects, and Nothing or "", return 0 instead of raising. Parsing follows the current
            ' culture's number format.
            PrcStr = PrcStr.Replace("+", "")
            If IsNumeric(PrcStr) Then
                PntRsc = Convert.ToDouble(PrcStr)
            End If
        End If
        Return PntRsc
    End Function

    Public Function ToSingle(PrcStr As String) As Single
        ' There is no guard here: Nothing gives 0, while non-numeric text raises FormatException.
        Return Convert.ToSingle(PrcStr)
    End Function


#End Region

#Region "General System functions"
    Public Sub DoEvents()
        ' Pumps the Windows Forms message queue so the UI can repaint during long loops. Event
        ' handlers may run reentrantly during the call.
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region
End Module
