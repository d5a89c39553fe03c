' Stand-in for AutoCAD's Autodesk.AutoCAD.Colors namespace (acdbmgd.dll): colors by layer, by block,
' by AutoCAD Color Index (ACI) or true color, the ACI palette, and transparency.

Namespace Autodesk.AutoCAD.Colors

    ''' <summary>
    ''' Has no ByPen, LayerOff or LayerFrozen members, unlike AutoCAD's ColorMethod, which has them
    ''' between ByAci and None.
    ''' </summary>
    Public Enum ColorMethod
        ByBlock = &HC1
        ByLayer = &HC0
        ByColor = &HC2
        ByAci = &HC3
        Foreground = &HC5
        None = &HC8
    End Enum

    ''' <summary>
    ''' An immutable color; change a color by assigning a new one.
    ''' </summary>
    Public NotInheritable Class Color
        Implements IDisposable

        Private ClrMth As ColorMethod = ColorMethod.ByLayer
        Private ClrIdx As Short = 256
        Private ClrRed, ClrGrn, ClrBlu As Byte

        Public Sub New()
        End Sub

        Public Shared Function FromColorIndex(colorMethod As ColorMethod, colorIndex As Short) As Color
            Dim NewClr As New Color
            If colorIndex < 0 OrElse colorIndex > 257 Then Throw New Autodesk.AutoCAD.Runtime.Exception(Autodesk.AutoCAD.Runtime.ErrorStatus.InvalidInput)
            Select Case colorMethod
                Case ColorMethod.ByLayer
                    NewClr.SetAci(256)
                Case ColorMethod.ByBlock
                    NewClr.SetAci(0)
                Case ColorMethod.Foreground
                    NewClr.ClrMth = ColorMethod.Foreground : NewClr.ClrIdx = 7
                Case Else
                    NewClr.SetAci(colorIndex)
            End Select
            Return NewClr
        End Function

        Public Shared Function FromRgb(red As Byte, green As Byte, blue As Byte) As Color
            Return New Color With {.ClrMth = ColorMethod.ByColor, .ClrRed = red, .ClrGrn = green, .ClrBlu = blue,
                                   .ClrIdx = EntityColor.LookUpAci(red, green, blue)}
        End Function

        Private Sub SetAci(AciVal As Short)
            ClrIdx = AciVal
            ClrMth = If(AciVal = 256, ColorMethod.ByLayer, If(AciVal = 0, ColorMethod.ByBlock, ColorMethod.ByAci))
        End Sub

        ''' <summary>ACI: 0 by block, 256 by layer, 1..255, or the nearest ACI of a true color.</summary>
        Public ReadOnly Property ColorIndex As Short
            Get
                Return ClrIdx
            End Get
        End Property

        ''' <summary>
        ''' Friend in this stub, as is ColorValue below, unlike AutoCAD, where both properties are
        ''' public, so a plug-in that reads them builds only against AutoCAD.
        ''' </summary>
        Friend ReadOnly Property IsByColor As Boolean
            Get
                Return ClrMth = ColorMethod.ByColor
            End Get
        End Property

        ''' <summary>The displayed RGB; by layer and by block show as ACI 7.</summary>
        Friend ReadOnly Property ColorValue As System.Drawing.Color
            Get
                If ClrMth = ColorMethod.ByColor Then Return System.Drawing.Color.FromArgb(ClrRed, ClrGrn, ClrBlu)
                Dim AciRgb As Integer = EntityColor.LookUpRgb(CByte(If(ClrIdx < 1 OrElse ClrIdx > 255, 7, ClrIdx)))
                Return System.Drawing.Color.FromArgb((AciRgb >> 16) And 255, (AciRgb >> 8) And 255, AciRgb And 255)
            End Get
        End Property

        ''' <summary>"ByLayer", "ByBlock", a name for ACI 1..7 ("red"), the index, or "r,g,b".</summary>
        Public ReadOnly Property ColorNameForDisplay As String
            Get
                Select Case ClrMth
                    Case ColorMethod.ByLayer : Return "ByLayer"
                    Case ColorMethod.ByBlock : Return "ByBlock"
                    Case ColorMethod.ByColor : Return ClrRed & "," & ClrGrn & "," & ClrBlu
                End Select
                If ClrIdx >= 1 AndAlso ClrIdx <= 7 Then Return AciNam(ClrIdx)
                Return ClrIdx.ToString()
            End Get
        End Property

        Private Shared ReadOnly AciNam() As String = {"", "red", "yellow", "green", "cyan", "blue", "magenta", "white"}

        ''' <summary>"BYLAYER", "BYBLOCK", the ACI number, or "r,g,b" for a true color.</summary>
        Public Overrides Function ToString() As String
            Select Case ClrMth
                Case ColorMethod.ByLayer : Return "BYLAYER"
                Case ColorMethod.ByBlock : Return "BYBLOCK"
                Case ColorMethod.ByColor : Return ClrRed & "," & ClrGrn & "," & ClrBlu
            End Select
            Return ClrIdx.ToString()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' The ACI palette: index to RGB and the nearest index to an RGB.
    ''' </summary>
    ''' <summary>
    ''' The ACI palette: an index's RGB and the nearest index to an RGB.
    ''' </summary>
    Public Structure EntityColor
        Private Shared AciTbl() As Integer

        ''' <summary>
        ''' The 255 palette entries: 1..9 fixed, 10..249 in 24 hues of 15 degrees with five shades
        ''' each in full and half saturation, 250..255 greys.
        ''' </summary>
        Private Shared Function Palette() As Integer()
            If AciTbl IsNot Nothing Then Return AciTbl
            Dim NewTbl(255) As Integer
            Dim FixVal() As Integer = {&H0, &HFF0000, &HFFFF00, &HFF00, &HFFFF, &HFF, &HFF00FF, &HFFFFFF, &H808080, &HC0C0C0}
            For AciIdx As Integer = 0 To 9
                NewTbl(AciIdx) = FixVal(AciIdx)
            Next
            Dim ShdVal() As Integer = {255, 165, 127, 76, 38}
            For AciIdx As Integer = 10 To 249
                Dim HueIdx As Integer = (AciIdx - 10) \ 10, ShdIdx As Integer = ((AciIdx - 10) Mod 10) \ 2,
                    HlfSat As Boolean = (AciIdx Mod 2) = 1, MaxVal As Integer = ShdVal(ShdIdx),
                    MinVal As Integer = If(HlfSat, MaxVal \ 2, 0)
                Dim HueDeg As Double = HueIdx * 15.0, SecIdx As Integer = CInt(Math.Floor(HueDeg / 60)) Mod 6,
                    FrcVal As Double = (HueDeg - SecIdx * 60) / 60.0,
                    UpVal As Integer = MinVal + CInt(Math.Floor((MaxVal - MinVal) * FrcVal)),
                    DnVal As Integer = MinVal + CInt(Math.Floor((MaxVal - MinVal) * (1 - FrcVal)))
                Dim ChnRed, ChnGrn, ChnBlu As Integer
                Select Case SecIdx
                    Case 0 : ChnRed = MaxVal : ChnGrn = UpVal : ChnBlu = MinVal
                    Case 1 : ChnRed = DnVal : ChnGrn = MaxVal : ChnBlu = MinVal
                    Case 2 : ChnRed = MinVal : ChnGrn = MaxVal : ChnBlu = UpVal
                    Case 3 : ChnRed = MinVal : ChnGrn = DnVal : ChnBlu = MaxVal
                    Case 4 : ChnRed = UpVal : ChnGrn = MinVal : ChnBlu = MaxVal
                    Case Else : ChnRed = MaxVal : ChnGrn = MinVal : ChnBlu = DnVal
                End Select
                NewTbl(AciIdx) = (ChnRed << 16) Or (ChnGrn << 8) Or ChnBlu
            Next
            Dim GryVal() As Integer = {51, 80, 105, 130, 190, 255}
            For AciIdx As Integer = 250 To 255
                Dim GryOne As Integer = GryVal(AciIdx - 250)
                NewTbl(AciIdx) = (GryOne << 16) Or (GryOne << 8) Or GryOne
            Next
            AciTbl = NewTbl
            Return AciTbl
        End Function

        ''' <summary>RGB of an ACI as &amp;HRRGGBB.</summary>
        Public Shared Function LookUpRgb(colorIndex As Byte) As Integer
            Return Palette()(colorIndex)
        End Function

        ''' <summary>The ACI (1..255) nearest to the RGB.</summary>
        Public Shared Function LookUpAci(red As Byte, green As Byte, blue As Byte) As Byte
            Dim BstIdx As Integer = 7, BstDst As Long = Long.MaxValue, PalTbl() As Integer = Palette()
            For AciIdx As Integer = 1 To 255
                Dim DifRed As Long = ((PalTbl(AciIdx) >> 16) And 255) - red,
                    DifGrn As Long = ((PalTbl(AciIdx) >> 8) And 255) - green,
                    DifBlu As Long = (PalTbl(AciIdx) And 255) - blue,
                    DstVal As Long = DifRed * DifRed + DifGrn * DifGrn + DifBlu * DifBlu
                If DstVal < BstDst Then BstDst = DstVal : BstIdx = AciIdx
            Next
            Return CByte(BstIdx)
        End Function
    End Structure

    ''' <summary>
    ''' Friend in this stub, as is the Transparency constructor that takes it, unlike AutoCAD, where
    ''' TransparencyMethod and that constructor are public, so a plug-in here can only create a
    ''' by-alpha Transparency or the default one.
    ''' </summary>
    Friend Enum TransparencyMethod
        ByLayer = 0
        ByBlock = 1
        ByAlpha = 2
        ErrorValue = 3
    End Enum

    ''' <summary>
    ''' Transparency by layer (the default value) or by alpha (255 opaque, 0 clear).
    ''' </summary>
    Public Structure Transparency
        Private ReadOnly TrsMth As TransparencyMethod
        Private ReadOnly TrsAlp As Byte

        Public Sub New(alpha As Byte)
            TrsMth = TransparencyMethod.ByAlpha : TrsAlp = alpha
        End Sub

        Friend Sub New(transparencyMethod As TransparencyMethod)
            TrsMth = transparencyMethod : TrsAlp = 255
        End Sub

        Public ReadOnly Property Alpha As Byte
            Get
                Return If(TrsMth = TransparencyMethod.ByAlpha, TrsAlp, CByte(255))
            End Get
        End Property

        Public ReadOnly Property IsByAlpha As Boolean
            Get
                Return TrsMth = TransparencyMethod.ByAlpha
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return If(IsByAlpha, TrsAlp.ToString(), TrsMth.ToString())
        End Function
    End Structure

End Namespace
