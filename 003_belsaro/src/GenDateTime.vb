Partial Public Module AppConsSupp

    Private DtkLst As Date = Date.MinValue

#Region "Date and time functions"
    ''' <summary>
    ''' Time stamp made of digits only, "yyyyMMddHHmmssfff", e.g. "20240517143005123": a unique
    ''' suffix for range names ("BELSARO_" + key), a temporary block or layer name, or an object key.
    ''' </summary>
    ''' <param name="BasDat">Time to use; Nothing takes the current time.</param>
    ''' <remarks>
    ''' Keys for the current time differ from call to call: a call in the same millisecond as the
    ''' last one takes the next millisecond.
    ''' </remarks>
    Public Function DateTimeKey(BasDat As Object) As String
        Dim UseDat As Date

        If BasDat Is Nothing Then
            UseDat = Now
            UseDat = UseDat.AddTicks(-(UseDat.Ticks Mod TimeSpan.TicksPerMillisecond))
            If UseDat <= DtkLst Then UseDat = DtkLst.AddMilliseconds(1)
            DtkLst = UseDat
        Else
            UseDat = CDate(BasDat)
        End If
        Return UseDat.ToString("yyyyMMddHHmmssfff", System.Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region

End Module
