''' <summary>
''' Writes a converted font as one byte array in mikroC ("mC"), mikroBasic ("mB") or
''' mikroPascal ("mP") source. All multi-byte numbers are least significant byte first.
''' </summary>
Public Module modCodeGenerator

    ''' <summary>
    ''' Microchip AN1182: header, a Width and Offset entry per slot, then each glyph's rows.
    ''' </summary>
    Public Function CreateCode(ByVal lang As String, ByVal fnt As Font, ByVal lst As List(Of clsGlyph), ByVal MinID As UInt16, ByVal MaxID As UInt16, ByVal totalBytes As Integer, ByVal MinX As Byte, ByVal MinY As Byte, ByVal MaxX As Byte, ByVal MaxY As Byte) As String
        ' CInt keeps the subtraction in Integer, so for example MinY 3 and MaxY 18 give 16 rows.
        Dim height As Integer = CInt(MaxY) - MinY + 1
        ' Offsets are written as each glyph holds them, so they point at the glyph rows only if
        ' they already count the 8 header bytes and the 4 bytes per slot.
        Dim lines As List(Of Tuple(Of Byte(), String)) = TableLines(MinID, MaxID, height, lst)
        AddGlyphLines(lines, lst)
        Return WriteCode(lang, fnt, "Microchip AN1182", lst.Count, totalBytes, height, lines)
    End Function

    ''' <summary>
    ''' FT800 L1: as AN1182, with the line stride and the height between the table and the glyphs.
    ''' </summary>
    Public Function CreateCode_FT800_L1(ByVal lang As String, ByVal fnt As Font, ByVal lst As List(Of clsGlyph), ByVal MinID As UInt16, ByVal MaxID As UInt16, ByVal totalBytes As Integer, ByVal MinX As Byte, ByVal MinY As Byte, ByVal MaxX As Byte, ByVal MaxY As Byte) As String
        Dim height As Integer = CInt(MaxY) - MinY + 1
        ' Each row is padded to whole bytes of the shared box width. For example, MinX 2 and MaxX
        ' 12 give 11 columns and (11 + 7) \ 8 = 2 bytes, the same stride that PackRows uses for
        ' FT800 L1.
        Dim stride As Integer = (CInt(MaxX) - MinX + 1 + 7) \ 8
        Dim lines As List(Of Tuple(Of Byte(), String)) = TableLines(MinID, MaxID, height, lst)
        ' These 4 bytes sit between the table and the glyph data, so the first glyph's Offset is 8
        ' + 4 per slot + 4.
        lines.Add(Tuple.Create(Concat(LE(stride, 2), LE(height, 2)), "stride, height"))
        AddGlyphLines(lines, lst)
        Return WriteCode(lang, fnt, "FT800 (L1)", lst.Count, totalBytes, height, lines)
    End Function

    ''' <summary>
    ''' BitPack: header, a width per slot, then Offset and box (X, Y, height) per glyph, then the
    ''' packed boxes.
    ''' </summary>
    Public Function CreateCodeBitPack(ByVal lang As String, ByVal fnt As Font, ByVal format As FontFormat, ByVal lst As List(Of clsGlyph), ByVal MinID As UInt16, ByVal MaxID As UInt16, ByVal totalBytes As Integer, ByVal MinX As Byte, ByVal MinY As Byte, ByVal MaxX As Byte, ByVal MaxY As Byte) As String
        Dim height As Integer = CInt(MaxY) - MinY + 1
        Dim lines As New List(Of Tuple(Of Byte(), String))
        Dim bpp As Integer = clsGlyph.BitsPerPixel(format)
        ' The 10-byte header is a zero byte and the bits per pixel, then the first code, last
        ' code, height and glyph count as 2-byte little-endian values.
        lines.Add(Tuple.Create(Concat(New Byte() {0, CByte(bpp)}, LE(MinID, 2), LE(MaxID, 2), LE(height, 2), LE(lst.Count, 2)), "header"))
        For i As Integer = 0 To lst.Count - 1
            ' There is one width byte per slot; CByte raises an OverflowException for a width
            ' above 255.
            lines.Add(Tuple.Create(New Byte() {CByte(lst(i).Width)}, Describe(i, lst(i))))
        Next
        For i As Integer = 0 To lst.Count - 1
            Dim g As clsGlyph = lst(i)
            ' Each glyph gets a 6-byte entry: a 3-byte Offset, then X from MinX, Y from MinY and
            ' the box height, or zeros for a glyph without pixels. The packed data therefore
            ' starts after 10 + 7 bytes per glyph.
            Dim box As Byte() = New Byte() {0, 0, 0}
            If g.HasPixels Then box = New Byte() {CByte(g.X1 - MinX), CByte(g.Y1 - MinY), CByte(g.Y2 - g.Y1 + 1)}
            lines.Add(Tuple.Create(Concat(LE(g.Offset, 3), box), Describe(i, g)))
        Next
        AddGlyphLines(lines, lst)
        Dim name As String = "BitPack"
        If bpp > 1 Then name = String.Format("BitPack, AA {0} bpp", bpp)
        Return WriteCode(lang, fnt, name, lst.Count, totalBytes, height, lines)
    End Function

    ''' <summary>
    ''' AN1182 and FT800 L1 share this part: an 8-byte header that starts with two zero bytes, then
    ''' per slot one width byte and a 3-byte Offset. For example, Offset 300 becomes 2C 01 00.
    ''' </summary>
    Private Function TableLines(ByVal MinID As Integer, ByVal MaxID As Integer, ByVal height As Integer, ByVal lst As List(Of clsGlyph)) As List(Of Tuple(Of Byte(), String))
        Dim lines As New List(Of Tuple(Of Byte(), String))
        lines.Add(Tuple.Create(Concat(New Byte() {0, 0}, LE(MinID, 2), LE(MaxID, 2), LE(height, 2)), "header"))
        For i As Integer = 0 To lst.Count - 1
            lines.Add(Tuple.Create(Concat(New Byte() {CByte(lst(i).Width)}, LE(lst(i).Offset, 3)), Describe(i, lst(i))))
        Next
        Return lines
    End Function

    ''' <summary>
    ''' Glyph data is added in list order; a glyph with empty Bytes yields a comment-only line.
    ''' </summary>
    Private Sub AddGlyphLines(ByVal lines As List(Of Tuple(Of Byte(), String)), ByVal lst As List(Of clsGlyph))
        For i As Integer = 0 To lst.Count - 1
            lines.Add(Tuple.Create(lst(i).Bytes, Describe(i, lst(i))))
        Next
    End Sub

    ''' <summary>
    ''' Slot, code and the character itself, quoted so that a backslash never ends a C comment line.
    ''' </summary>
    Private Function Describe(ByVal index As Integer, ByVal g As clsGlyph) As String
        ' The slot counts from 32, so the first glyph's line reads, for example, 32 U+0041 'A'.
        Return String.Format("{0} U+{1:X4} '{2}'", 32 + index, g.ID, ChrW(g.ID))
    End Function

    ''' <summary>
    ''' Byte i holds bits 8i to 8i+7. For example, LE(4660, 3) gives 34 12 00; bits beyond count
    ''' bytes are dropped.
    ''' </summary>
    Private Function LE(ByVal value As Integer, ByVal count As Integer) As Byte()
        Dim b(count - 1) As Byte
        For i As Integer = 0 To count - 1
            b(i) = CByte((value >> (8 * i)) And &HFF)
        Next
        Return b
    End Function

    Private Function Concat(ByVal ParamArray parts As Byte()()) As Byte()
        Dim all As New List(Of Byte)
        For Each p As Byte() In parts
            all.AddRange(p)
        Next
        Return all.ToArray()
    End Function

    ''' <summary>
    ''' Family and style with all but ASCII letters and digits dropped.
    ''' </summary>
    Private Function Clean(ByVal s As String) As String
        ' For example, family "Courier New" becomes CourierNew and style "Bold, Italic" becomes
        ' BoldItalic.
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In s
            If AscW(ch) < 128 AndAlso Char.IsLetterOrDigit(ch) Then sb.Append(ch)
        Next
        Return sb.ToString()
    End Function

    Private Function WriteCode(ByVal lang As String, ByVal fnt As Font, ByVal formatName As String, ByVal chars As Integer, ByVal length As Integer, ByVal height As Integer, ByVal lines As List(Of Tuple(Of Byte(), String))) As String
        ' The identifier joins the cleaned family, the size rounded by CInt, the height and the
        ' style. For example, Arial at 12 pt with 16 rows, Regular, gives Arial12x16_Regular.
        Dim name As String = Clean(fnt.FontFamily.Name) & CInt(fnt.Size) & "x" & height & "_" & Clean(fnt.Style.ToString)
        ' mB comments with an apostrophe, and mP writes a byte as $1F where C and Basic write
        ' 0x1F.
        Dim remark As String = If(lang = "mB", "'", "//")
        Dim prefix As String = If(lang = "mP", "$", "0x")
        Dim sb As New System.Text.StringBuilder
        ' This is the last line that holds bytes, or -1 if none does. Only lines before it get a
        ' comma, so for lines of 3, 0 and 5 bytes only the first gets one, and the empty line
        ' stays a bare comment.
        Dim last As Integer = lines.FindLastIndex(Function(l) l.Item1.Length > 0)

        sb.AppendLine(String.Format("{0} Font: {1}, Style: {2}, Size: {3}, Format: {4}, Characters: {5}, Bytes: {6}", remark, fnt.Name, fnt.Style, fnt.Size, formatName, chars, length))
        If lang = "mC" Then
            ' The declared length is the totalBytes passed in, not a count of the lines' bytes.
            sb.AppendLine(String.Format("const unsigned short {0}[{1}] = {{", name, length))
        ElseIf lang = "mB" Then
            sb.AppendLine("module " & name).AppendLine()
            sb.AppendLine(String.Format("const {0} as byte[{1}] = (", name, length))
        Else
            sb.AppendLine("unit " & name & ";").AppendLine()
            sb.AppendLine(String.Format("const {0} : array[{1}] of byte = (", name, length))
        End If

        For i As Integer = 0 To lines.Count - 1
            Dim data As String = String.Join(", ", Array.ConvertAll(lines(i).Item1, Function(b) prefix & b.ToString("X2")))
            If data.Length > 0 And i < last Then data &= ","
            sb.AppendLine(String.Format("    {0}  {1} {2}", data, remark, lines(i).Item2))
        Next

        If lang = "mC" Then
            sb.AppendLine("};")
        ElseIf lang = "mB" Then
            sb.AppendLine(")").AppendLine().AppendLine("implements").AppendLine().AppendLine("end.")
        Else
            sb.AppendLine(");").AppendLine().AppendLine("implementation").AppendLine().AppendLine("end.")
        End If
        Return sb.ToString()
    End Function

End Module
