Partial Public Module AppConsSupp

#Region "Relative files functions"
    ''' <summary>
    ''' Path of TrgFil relative to the folder of the file BasFil, the inverse of GetRelativeRev.
    ''' </summary>
    ''' <param name="BasFil">Base file, e.g. the drawing "C:\a\b\plan.dwg".</param>
    ''' <param name="TrgFil">Target file, e.g. "C:\a\xls\book.xlsx".</param>
    ''' <returns>"..\xls\book.xlsx", ".\book.xlsx" for a file beside the base, or "" when the files
    ''' have different roots (drives) or a name is not a valid path.</returns>
    ''' <remarks>Names compare without case where the separator is "\" (Windows).</remarks>
    Public Function GetRelativePath(BasFil As String, TrgFil As String) As String
        Dim RtnStr As String = ""

        Try
            Dim BasDir As String = Path.GetDirectoryName(Path.GetFullPath(BasFil)),
                TrgFul As String = Path.GetFullPath(TrgFil),
                CmpTyp As StringComparison = If(Path.DirectorySeparatorChar = "\"c, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)

            If String.Equals(Path.GetPathRoot(BasDir), Path.GetPathRoot(TrgFul), CmpTyp) Then
                Dim SepChr As Char() = {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar},
                    BasPrt As String() = BasDir.Split(SepChr, StringSplitOptions.RemoveEmptyEntries),
                    TrgPrt As String() = Path.GetDirectoryName(TrgFul).Split(SepChr, StringSplitOptions.RemoveEmptyEntries),
                    SamCnt As Integer = 0,
                    RelLst As New List(Of String)

                While SamCnt < BasPrt.Length AndAlso SamCnt < TrgPrt.Length AndAlso String.Equals(BasPrt(SamCnt), TrgPrt(SamCnt), CmpTyp)
                    SamCnt += 1
                End While
                ' A name that stays below the base folder starts with ".", so IsRelativeName knows it.
                If SamCnt = BasPrt.Length Then RelLst.Add(".")
                For CutIdx As Integer = SamCnt To BasPrt.Length - 1
                    RelLst.Add("..")
                Next
                For CutIdx As Integer = SamCnt To TrgPrt.Length - 1
                    RelLst.Add(TrgPrt(CutIdx))
                Next
                RelLst.Add(Path.GetFileName(TrgFul))
                RtnStr = String.Join(Path.DirectorySeparatorChar.ToString, RelLst)
            End If
        Catch ExcSub1 As Exception

        End Try
        Return RtnStr
    End Function
#End Region

#Region "General System functions"
    ''' <summary>
    ''' Opens a file with the program the system associates with it (a report with Excel, a page
    ''' with the browser).
    ''' </summary>
    ''' <remarks>
    ''' Where the separator is "/", Mono 6.8 refuses a file that is not a program before it tries
    ''' its own xdg-open fallback, so xdg-open is then started here.
    ''' </remarks>
    Public Sub FileLaunch(FilNam As String)
        Try
            Process.Start(New ProcessStartInfo(FilNam) With {.UseShellExecute = True})
        Catch ExcSub1 As ComponentModel.Win32Exception When Path.DirectorySeparatorChar = "/"c
            Process.Start(New ProcessStartInfo("xdg-open", InQuotes(FilNam, """")) With {.UseShellExecute = False})
        End Try
    End Sub
#End Region

End Module
