''' <summary>
''' The drawing file members, called as SupExtDrawing.X or unqualified: the format a file is written
''' in and the newest the host reads.
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' The drawing formats by the release that brought them: release major number, format number
    ''' (AC1032 gives 1032) and the name the format goes by.
    ''' </summary>
    Private ReadOnly DwgFmtLst As New List(Of Tuple(Of Integer, Integer, String)) From {
        Tuple.Create(15, 1015, "AutoCAD 2000"),
        Tuple.Create(16, 1018, "AutoCAD 2004"),
        Tuple.Create(17, 1021, "AutoCAD 2007"),
        Tuple.Create(18, 1024, "AutoCAD 2010"),
        Tuple.Create(19, 1027, "AutoCAD 2013"),
        Tuple.Create(22, 1032, "AutoCAD 2018")}

    ''' <summary>
    ''' The format number of a drawing file, read from the version tag it starts with: "AC1032"
    ''' gives 1032. A file that can't be read or has no such tag gives 0.
    ''' </summary>
    Public Function DwgVersInt(DwgFil As String) As Integer
        Dim RtnVal As Integer = 0

        Try
            ' Shared for writing, so that a drawing open elsewhere can still be checked.
            Using DwgStm As New IO.FileStream(DwgFil, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Dim TagByt(5) As Byte
                If DwgStm.Read(TagByt, 0, 6) = 6 Then
                    Dim TagStr As String = System.Text.Encoding.ASCII.GetString(TagByt)
                    If TagStr.StartsWith("AC") AndAlso Not Integer.TryParse(TagStr.Substring(2), RtnVal) Then RtnVal = 0
                End If
            End Using
        Catch ExcSub1 As Exception
            RtnVal = 0
        End Try
        Return RtnVal
    End Function

    ''' <summary>
    ''' The newest format number the running host reads and saves (DwgVersion.Current), from its
    ''' release: 24.1 gives 1032.
    ''' </summary>
    Public Function DwgVersMax() As Integer
        Dim RtnVal As Integer = 0,
            CadMaj As Integer = Autodesk.AutoCAD.ApplicationServices.Core.Application.Version.Major

        For Each DwgFmt In DwgFmtLst
            If CadMaj >= DwgFmt.Item1 Then RtnVal = DwgFmt.Item2
        Next
        Return RtnVal
    End Function

    ''' <summary>
    ''' The name of a format number, e.g. 1032 gives "AutoCAD 2018"; an unknown one gives "AC" and
    ''' the number.
    ''' </summary>
    Private Function DwgFormatName(DwgVer As Integer) As String
        Dim RtnStr As String = "AC" & DwgVer.ToString

        For Each DwgFmt In DwgFmtLst
            If DwgFmt.Item2 = DwgVer Then RtnStr = DwgFmt.Item3
        Next
        Return RtnStr
    End Function

End Module
