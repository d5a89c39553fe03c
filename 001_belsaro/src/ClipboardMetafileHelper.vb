Imports System.Runtime.InteropServices

''' <summary>
''' Saves the clipboard's picture as a Windows metafile (WMF) for GenMetafile.ImportWMF. Windows
''' holds a copied picture (from Excel, for instance) as an enhanced metafile; it is converted to
''' WMF records, and the placeable header that GDI+ needs to open a WMF file is put in front.
''' Mono's clipboard has no metafile format, so off Windows nothing is written and False comes
''' back.
''' </summary>
Public Class ClipboardMetafileHelper

    Private Const CF_ENHMETAFILE As Integer = 14
    Private Const MM_ANISOTROPIC As Integer = 8
    Private Const META_SETWINDOWORG As Integer = &H20B
    Private Const META_SETWINDOWEXT As Integer = &H20C

    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function OpenClipboard(hWndNewOwner As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function CloseClipboard() As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Shared Function IsClipboardFormatAvailable(uFormat As Integer) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetClipboardData(uFormat As Integer) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetDC(hWnd As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function ReleaseDC(hWnd As IntPtr, hDC As IntPtr) As Integer
    End Function

    <DllImport("gdi32.dll")>
    Private Shared Function GetWinMetaFileBits(hemf As IntPtr, cbData16 As Integer, <Out()> pData16 As Byte(), iMapMode As Integer, hdcRef As IntPtr) As Integer
    End Function

    <DllImport("gdi32.dll")>
    Private Shared Function GetEnhMetaFileHeader(hemf As IntPtr, nSize As Integer, <Out()> lpEnhMetaHeader As Byte()) As Integer
    End Function

    ''' <summary>
    ''' True when WmfFil was written. The clipboard's metafile stays the clipboard's, so it is not
    ''' deleted here; the clipboard is closed on every way out.
    ''' </summary>
    Public Shared Function SaveClipAsWmf(WmfFil As String) As Boolean

        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return False
        If Not OpenClipboard(IntPtr.Zero) Then Return False
        Try
            If Not IsClipboardFormatAvailable(CF_ENHMETAFILE) Then Return False
            Dim EmfHnd As IntPtr = GetClipboardData(CF_ENHMETAFILE)
            If EmfHnd = IntPtr.Zero Then Return False

            Dim WmfDat() As Byte = EmfToWmf(EmfHnd)
            If WmfDat Is Nothing Then Return False
            Dim HdrDat() As Byte = PlaceableHeader(EmfHnd, WmfDat)

            Using WmfStr As New FileStream(WmfFil, FileMode.Create, FileAccess.Write)
                WmfStr.Write(HdrDat, 0, HdrDat.Length)
                WmfStr.Write(WmfDat, 0, WmfDat.Length)
            End Using
            Return True
        Finally
            CloseClipboard()
        End Try

    End Function

    ''' <summary>
    ''' The WMF records of the enhanced metafile, mapped anisotropically against the screen, or
    ''' Nothing when the conversion fails.
    ''' </summary>
    Private Shared Function EmfToWmf(EmfHnd As IntPtr) As Byte()

        Dim RefDc As IntPtr = GetDC(IntPtr.Zero)
        Try
            Dim DatLen As Integer = GetWinMetaFileBits(EmfHnd, 0, Nothing, MM_ANISOTROPIC, RefDc)
            If DatLen <= 0 Then Return Nothing
            Dim WmfDat(DatLen - 1) As Byte
            If GetWinMetaFileBits(EmfHnd, DatLen, WmfDat, MM_ANISOTROPIC, RefDc) <> DatLen Then Return Nothing
            Return WmfDat
        Finally
            ReleaseDC(IntPtr.Zero, RefDc)
        End Try

    End Function

    ''' <summary>
    ''' The 22-byte placeable header: key, bounding box in the records' logical units, units per
    ''' inch and the XOR checksum of the first ten words. The box is the window that the converted
    ''' records set; the units per inch follow from that window and the picture's frame (0.01 mm).
    ''' Without a window record the box is the picture's bounds in screen pixels at 96 per inch.
    ''' </summary>
    Private Shared Function PlaceableHeader(EmfHnd As IntPtr, WmfDat() As Byte) As Byte()

        ' ENHMETAHEADER: rclBounds (pixels) at byte 8, rclFrame (0.01 mm) at byte 24.
        Dim EmfHdr(107) As Byte
        GetEnhMetaFileHeader(EmfHnd, EmfHdr.Length, EmfHdr)
        Dim FrmWid As Integer = BitConverter.ToInt32(EmfHdr, 32) - BitConverter.ToInt32(EmfHdr, 24)

        ' Records follow the WMF header, whose size in words is its second word. Each record is
        ' its size in words, its function, then its parameters; window records give Y before X.
        Dim OrgX As Integer = 0, OrgY As Integer = 0, ExtX As Integer = 0, ExtY As Integer = 0
        Dim RecPos As Integer = BitConverter.ToUInt16(WmfDat, 2) * 2
        Do While RecPos + 10 <= WmfDat.Length
            Dim RecLen As Integer = BitConverter.ToInt32(WmfDat, RecPos) * 2
            Dim RecFun As Integer = BitConverter.ToUInt16(WmfDat, RecPos + 4)
            If RecFun = META_SETWINDOWORG Then
                OrgY = BitConverter.ToInt16(WmfDat, RecPos + 6)
                OrgX = BitConverter.ToInt16(WmfDat, RecPos + 8)
            ElseIf RecFun = META_SETWINDOWEXT Then
                ExtY = BitConverter.ToInt16(WmfDat, RecPos + 6)
                ExtX = BitConverter.ToInt16(WmfDat, RecPos + 8)
            End If
            If RecFun = 0 OrElse RecLen < 6 Then Exit Do
            RecPos += RecLen
        Loop

        Dim BoxLft, BoxTop, BoxRgt, BoxBot, UntInc As Integer
        If ExtX <> 0 AndAlso ExtY <> 0 AndAlso FrmWid > 0 Then
            BoxLft = Math.Min(OrgX, OrgX + ExtX)
            BoxRgt = Math.Max(OrgX, OrgX + ExtX)
            BoxTop = Math.Min(OrgY, OrgY + ExtY)
            BoxBot = Math.Max(OrgY, OrgY + ExtY)
            UntInc = CInt(Math.Abs(ExtX) * 2540.0 / FrmWid)
        Else
            BoxLft = BitConverter.ToInt32(EmfHdr, 8)
            BoxTop = BitConverter.ToInt32(EmfHdr, 12)
            BoxRgt = BitConverter.ToInt32(EmfHdr, 16) + 1
            BoxBot = BitConverter.ToInt32(EmfHdr, 20) + 1
            UntInc = 96
        End If

        Dim HdrDat(21) As Byte
        BitConverter.GetBytes(&H9AC6CDD7UI).CopyTo(HdrDat, 0)
        BitConverter.GetBytes(ToShort(BoxLft)).CopyTo(HdrDat, 6)
        BitConverter.GetBytes(ToShort(BoxTop)).CopyTo(HdrDat, 8)
        BitConverter.GetBytes(ToShort(BoxRgt)).CopyTo(HdrDat, 10)
        BitConverter.GetBytes(ToShort(BoxBot)).CopyTo(HdrDat, 12)
        BitConverter.GetBytes(CUShort(Math.Max(1, Math.Min(UShort.MaxValue, UntInc)))).CopyTo(HdrDat, 14)
        Dim ChkSum As UShort = 0
        For WrdIdx As Integer = 0 To 9
            ChkSum = ChkSum Xor BitConverter.ToUInt16(HdrDat, WrdIdx * 2)
        Next
        BitConverter.GetBytes(ChkSum).CopyTo(HdrDat, 20)
        Return HdrDat

    End Function

    Private Shared Function ToShort(IntVal As Integer) As Short
        Return CShort(Math.Max(Short.MinValue, Math.Min(Short.MaxValue, IntVal)))
    End Function

End Class
