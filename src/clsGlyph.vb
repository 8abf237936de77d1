''' <summary>
''' One character rendered into a bitmap cell, its measured box and its converted bytes.
''' </summary>
Public Class clsGlyph

    Public ID As Integer
    Public Image As Bitmap
    ''' <summary>
    ''' Advance of the glyph, set by frmExport before the conversion.
    ''' </summary>
    Public Width As Integer
    ''' <summary>
    ''' Where the glyph's data starts, counted from the start of the font.
    ''' </summary>
    Public Offset As Integer
    Public X1 As Integer
    Public Y1 As Integer
    Public X2 As Integer
    Public Y2 As Integer
    Public HasPixels As Boolean
    Public Bytes As Byte() = New Byte() {}

    Public Sub New(ByVal width As Integer, ByVal height As Integer)
        Image = New Bitmap(width, height)
        Using fG As Graphics = Graphics.FromImage(Image)
            fG.Clear(Color.White)
        End Using
        Me.Width = width
    End Sub

    Public ReadOnly Property TotalBytes() As Integer
        Get
            Return Bytes.Length
        End Get
    End Property

    Public Sub RenderCharUnicode(ByVal code As Integer, ByVal fnt As Font, ByVal format As FontFormat, ByVal sf As StringFormat)
        Using fG As Graphics = Graphics.FromImage(Image)
            fG.Clear(Color.White)
            ' Monochrome like frmMain's preview; any other format keeps the grey levels.
            If format = FontFormat.BitPack_Normal Then
                fG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
            Else
                fG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            End If
            fG.DrawString(ChrW(code), fnt, Brushes.Black, New PointF(0, 0), sf)
        End Using
        If format <> FontFormat.BitPack_Normal Then Return
        ' Mono's libgdiplus ignores the hint, so the monochrome cell is also cut at half ink.
        For y As Integer = 0 To Image.Height - 1
            For x As Integer = 0 To Image.Width - 1
                Image.SetPixel(x, y, If(Ink(x, y) > 127, Color.Black, Color.White))
            Next
        Next
    End Sub

    ''' <summary>
    ''' 0 for white up to 255 for black.
    ''' </summary>
    Private Function Ink(ByVal x As Integer, ByVal y As Integer) As Integer
        Return 255 - CInt(Image.GetPixel(x, y).GetBrightness() * 255)
    End Function

    ''' <summary>
    ''' Returns the top-left and bottom-right of the pixels that are not white. Without such a
    ''' pixel the box is (Image.Width, Image.Height) to (0, 0), so it never widens the extents.
    ''' </summary>
    Public Function Measure() As Point()
        X1 = Image.Width : Y1 = Image.Height : X2 = 0 : Y2 = 0
        HasPixels = False
        For y As Integer = 0 To Image.Height - 1
            For x As Integer = 0 To Image.Width - 1
                If Ink(x, y) > 0 Then
                    HasPixels = True
                    X1 = Math.Min(X1, x) : Y1 = Math.Min(Y1, y)
                    X2 = Math.Max(X2, x) : Y2 = Math.Max(Y2, y)
                End If
            Next
        Next
        Return New Point() {New Point(X1, Y1), New Point(X2, Y2)}
    End Function

    ''' <summary>
    ''' Microchip AN1182: rows MinY to MaxY of Width pixels from MinX, least significant bit first.
    ''' </summary>
    Public Sub ConvertToBytes(ByVal MinX As Byte, ByVal MinY As Byte, ByVal MaxX As Byte, ByVal MaxY As Byte)
        Bytes = PackRows(MinX, MinY, MaxY, Width, False)
    End Sub

    ''' <summary>
    ''' FT800 L1: every glyph MaxX - MinX + 1 pixels wide, most significant bit first.
    ''' </summary>
    Public Sub ConvertToBytes_FT800_L1(ByVal MinX As Byte, ByVal MinY As Byte, ByVal MaxX As Byte, ByVal MaxY As Byte)
        Bytes = PackRows(MinX, MinY, MaxY, CInt(MaxX) - MinX + 1, True)
    End Sub

    Private Function PackRows(ByVal MinX As Integer, ByVal MinY As Integer, ByVal MaxY As Integer, ByVal columns As Integer, ByVal msbFirst As Boolean) As Byte()
        Dim stride As Integer = (columns + 7) \ 8
        Dim data(stride * (MaxY - MinY + 1) - 1) As Byte
        For y As Integer = MinY To MaxY
            For k As Integer = 0 To columns - 1
                If Ink(MinX + k, y) > 127 Then
                    Dim bit As Integer = If(msbFirst, 7 - (k Mod 8), k Mod 8)
                    data((y - MinY) * stride + k \ 8) = data((y - MinY) * stride + k \ 8) Or CByte(1 << bit)
                End If
            Next
        Next
        Return data
    End Function

    ''' <summary>
    ''' BitPack: the glyph's box, from X1 for the rest of its Width and from Y1 to Y2, each pixel as
    ''' a grey level of 1 to 4 bits, packed without a break between rows.
    ''' </summary>
    Public Sub ConvertToBytesBitPack(ByVal format As FontFormat, ByVal MinX As Byte, ByVal MinY As Byte, ByVal MaxX As Byte, ByVal MaxY As Byte)
        If Not HasPixels Then
            Bytes = New Byte() {}
            Return
        End If
        Dim bpp As Integer = BitsPerPixel(format)
        Dim levels As Integer = (1 << bpp) - 1
        Dim boxWidth As Integer = Width - (X1 - MinX)
        Dim data((boxWidth * (Y2 - Y1 + 1) * bpp + 7) \ 8 - 1) As Byte
        Dim bitPos As Integer = 0
        For y As Integer = Y1 To Y2
            For x As Integer = X1 To X1 + boxWidth - 1
                Dim level As Integer = CInt(Math.Round(Ink(x, y) * levels / 255.0))
                For b As Integer = 0 To bpp - 1
                    If (level And (1 << b)) <> 0 Then
                        data(bitPos \ 8) = data(bitPos \ 8) Or CByte(1 << (bitPos Mod 8))
                    End If
                    bitPos += 1
                Next
            Next
        Next
        Bytes = data
    End Sub

    Public Shared Function BitsPerPixel(ByVal format As FontFormat) As Integer
        Select Case format
            Case FontFormat.BitPack_AA2
                Return 2
            Case FontFormat.BitPack_AA3
                Return 3
            Case FontFormat.BitPack_AA4
                Return 4
            Case Else
                Return 1
        End Select
    End Function

End Class
