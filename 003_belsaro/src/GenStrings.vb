Imports System.Runtime.CompilerServices

Partial Public Module AppConsSupp

#Region "Text processing funtions"
    ''' <summary>
    ''' Text between the first BegDel and the EndDel after it: "{1234} Book1" with "{" and "}" gives
    ''' "1234". Gives "" when a delimiter is missing.
    ''' </summary>
    Public Function Extract(SrcStr As String, BegDel As String, EndDel As String) As String
        Dim RtnStr As String = ""

        If IsValid(SrcStr) Then
            Dim BegIdx As Integer = SrcStr.IndexOf(BegDel, StringComparison.Ordinal)
            If BegIdx > -1 Then
                BegIdx += BegDel.Length
                Dim EndIdx As Integer = SrcStr.IndexOf(EndDel, BegIdx, StringComparison.Ordinal)
                If EndIdx > -1 Then RtnStr = SrcStr.Substring(BegIdx, EndIdx - BegIdx)
            End If
        End If
        Return RtnStr
    End Function

    ''' <summary>
    ''' Wraps text in a quote character: InQuotes("C:\a b\c.dwg", """") gives "C:\a b\c.dwg" with
    ''' the double quotes, as script lines and command arguments need.
    ''' </summary>
    Public Function InQuotes(PrcStr As String, QotChr As String) As String
        Return QotChr & PrcStr & QotChr
    End Function

    ''' <summary>
    ''' Wraps text in double quotes.
    ''' </summary>
    Public Function Quote(PrcStr As String) As String
        Return InQuotes(PrcStr, """")
    End Function
#End Region

#Region "Data type conversions"
    ''' <summary>
    ''' Reads a spreadsheet flag: "Y", "YES", "ON", "TRUE", "1" and "-1" give True, in any case;
    ''' anything else, and empty text, gives False.
    ''' </summary>
    Public Function ToBoolean(PrcStr As String) As Boolean
        Dim RtnBol As Boolean = False

        If IsValid(PrcStr) Then
            Select Case PrcStr.Trim.ToUpper
                Case "Y", "YES", "ON", "TRUE", "1", "-1"
                    RtnBol = True
            End Select
        End If
        Return RtnBol
    End Function

    ''' <summary>
    ''' Flag as 0 or 1 (True gives 1), also called as LnkLok.Checked.ToInteger.
    ''' </summary>
    <Extension()>
    Public Function ToInteger(PrcBol As Boolean) As Integer
        Return If(PrcBol, 1, 0)
    End Function

    ''' <summary>
    ''' Text to whole number, rounded as ToDouble reads it; empty or non-numeric text gives 0.
    ''' </summary>
    Public Function ToInteger(PrcStr As String) As Integer
        Return CInt(ToDouble(PrcStr))
    End Function
#End Region

End Module
