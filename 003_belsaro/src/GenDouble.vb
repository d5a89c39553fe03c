Partial Public Module AppConsSupp

    ''' <summary>
    ''' Example: π/2 gives 90.
    ''' </summary>
    Public Function ToDegrees(OrgVal As Double) As Double
        Return OrgVal * 180 / Math.PI
    End Function

End Module
