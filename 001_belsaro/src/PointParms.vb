''' <summary>
''' Holds three settings: BalPts starts False, IncVtx starts True, and TarSeg takes the given SegDis
''' or -1 when constructed without one.
''' </summary>
Public Class PointParms

    Public Property BalPts As Boolean

    Public Property IncVtx As Boolean

    Public Property TarSeg As Double

    Sub New(SegDis As Double)
        BalPts = False
        IncVtx = True
        TarSeg = SegDis
    End Sub

    Sub New()
        BalPts = False
        IncVtx = True
        TarSeg = -1
    End Sub

End Class
