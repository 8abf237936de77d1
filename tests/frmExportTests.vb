Imports System.Text.RegularExpressions

''' <summary>
''' The export window and the code window, reached as the program reaches them: frmMain's Export,
''' then Save Bitmaps or Generate Code.
''' </summary>
Public Class frmExportTests
    Implements IDisposable

    Private ReadOnly main As New frmMain
    Private ReadOnly answerer As clsModalAnswerer
    ''' <summary>
    ''' A fresh random folder under the temp path receives the saved bitmaps and code files; Dispose
    ''' deletes it with its contents.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private code As frmCode
    ''' <summary>
    ''' A test sets this to act on the code window while it is open, before Answer closes it.
    ''' </summary>
    Private onCode As Action(Of frmCode)

    Public Sub New()
        ' Unchecking chkASCII keeps exports to the typed characters; the AB bitmap test sees only
        ' 65.bmp and 66.bmp.
        answerer = New clsModalAnswerer(AddressOf Answer)
        IO.Directory.CreateDirectory(folder)
        main.Show()
        main.chkASCII.Checked = False
    End Sub

    ''' <summary>
    ''' The code window is stored, handed to onCode and closed. A folder browser gets the temp
    ''' folder and OK. Any other modal window is taken as the save dialog and gets font.mpas in that
    ''' folder.
    ''' </summary>
    Private Sub Answer(ByVal f As Form)
        If TypeOf f Is frmCode Then
            code = DirectCast(f, frmCode)
            onCode?.Invoke(code)
            f.Close()
        ElseIf DialogOf(Of FolderBrowserDialog)(f) IsNot Nothing Then
            DialogOf(Of FolderBrowserDialog)(f).SelectedPath = folder
            Find(Of Button)(f, "OK").PerformClick()
        Else
            Find(Of ComboBox)(f, "").Text = IO.Path.Combine(folder, "font.mpas")
            Find(Of Button)(f, "Save").PerformClick()
        End If
    End Sub

    Private Function Export(ByVal chars As String, ByVal format As RadioButton) As frmExport
        format.Checked = True
        main.txtChars.Text = chars
        main.btnExport.PerformClick()
        Return Application.OpenForms.OfType(Of frmExport).Single()
    End Function

    ''' <summary>
    ''' Generate Code; the bytes of the C text, once Basic and Pascal are seen to hold the same.
    ''' </summary>
    Private Function Generate(ByVal frm As frmExport) As Byte()
        ' Answer stores the modal code window in code before this click returns.
        frm.btnGenerate.PerformClick()
        ' C and Pascal both comment with // but differ in the hex prefix; all three tabs must
        ' yield the same bytes.
        Dim c As Byte() = ReadArray(code.txtC.Text, "//", "0x")
        Assert.Equal(c, ReadArray(code.txtB.Text, "'", "0x"))
        Assert.Equal(c, ReadArray(code.txtP.Text, "//", "$"))
        Return c
    End Function

    ''' <summary>
    ''' The bytes outside the comments, checked against the array's declared length and its end.
    ''' </summary>
    Private Function ReadArray(ByVal text As String, ByVal remark As String, ByVal prefix As String) As Byte()
        Dim bytes As New List(Of Byte), lastData As String = ""
        For Each line As String In text.Split(ControlChars.Lf)
            ' Only the text before the first comment sign counts, so descriptions such as U+0041
            ' are never read as data.
            Dim data As String = line.Split({remark}, 2, StringSplitOptions.None)(0)
            If data.Contains(prefix) Then lastData = data.Trim()
            ' A prefix that follows no word character and is followed by exactly two uppercase hex
            ' digits, as in 0x1F, or $1F, yields one byte.
            For Each m As Match In Regex.Matches(data, "(?<!\w)" & Regex.Escape(prefix) & "([0-9A-F]{2})\b")
                bytes.Add(Convert.ToByte(m.Groups(1).Value, 16))
            Next
        Next
        ' The first bracketed number is the declared array length, such as [500] in the C header,
        ' and it must equal the number of bytes read.
        Assert.Equal(bytes.Count, CInt(Regex.Match(text, "\[(\d+)\]").Groups(1).Value))
        Assert.False(lastData.EndsWith(","))
        Return bytes.ToArray()
    End Function

    ''' <summary>
    ''' This reads count bytes from at, least significant first. For example, 2C 01 00 gives 1 * 256
    ''' + 44 = 300.
    ''' </summary>
    Private Function U(ByVal b As Byte(), ByVal at As Integer, ByVal count As Integer) As Integer
        Dim v As Integer = 0
        For i As Integer = count - 1 To 0 Step -1
            v = v * 256 + b(at + i)
        Next
        Return v
    End Function

    ''' <summary>
    ''' For grey pixels, whose brightness equals R / 255, this matches clsGlyph's ink level.
    ''' </summary>
    Private Function Ink(ByVal g As clsGlyph, ByVal x As Integer, ByVal y As Integer) As Integer
        Return 255 - g.Image.GetPixel(x, y).R
    End Function

    ''' <summary>
    ''' The 8-byte header and the Width and Offset table of AN1182 and FT800 L1.
    ''' </summary>
    Private Sub CheckTable(ByVal frm As frmExport, ByVal b As Byte(), ByVal firstOffset As Integer)
        Dim n As Integer = frm.lst.Count
        Assert.Equal(New Byte() {0, 0, 32, 0, CByte(31 + n), 0, CByte(frm.MaxY - frm.MinY + 1), 0}, b.Take(8))
        Dim offset As Integer = firstOffset
        For i As Integer = 0 To n - 1
            Assert.Equal(frm.lst(i).Width, b(8 + 4 * i))
            Assert.Equal(offset, U(b, 9 + 4 * i, 3))
            ' Offsets must run on without gaps from firstOffset, each one advancing by the
            ' previous glyph's byte count, and the last glyph must end the array.
            offset += frm.lst(i).Bytes.Length
        Next
        Assert.Equal(b.Length, offset)
    End Sub

    <Fact>
    Public Sub GenerateCode_AN1182_RowsOfItsWidthLeastSignificantBitFirst()
        Dim frm As frmExport = Export(" Ag", main.rbMicrochip)
        Dim b As Byte() = Generate(frm)
        Assert.Equal(frm.totalBytes, b.Length)
        CheckTable(frm, b, 8 + 4 * frm.lst.Count)
        For Each g As clsGlyph In frm.lst
            ' Each AN1182 glyph has its own stride from its Width; for example, width 9 gives 2
            ' bytes per row.
            Dim stride As Integer = (g.Width + 7) \ 8
            For y As Integer = 0 To frm.MaxY - frm.MinY
                For k As Integer = 0 To g.Width - 1
                    ' Bit k Mod 8 of the row's byte k \ 8, least significant first, must be set
                    ' exactly when the ink exceeds 127.
                    Assert.Equal(Ink(g, frm.MinX + k, frm.MinY + y) > 127, (b(g.Offset + y * stride + k \ 8) >> (k Mod 8) And 1) = 1)
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub GenerateCode_FT800_L1_SharedStrideMostSignificantBitFirst()
        Dim frm As frmExport = Export(" Ag", main.rbFT800_L1)
        Dim b As Byte() = Generate(frm)
        Dim n As Integer = frm.lst.Count, stride As Integer = (frm.MaxX - frm.MinX + 1 + 7) \ 8
        Assert.Equal(frm.totalBytes, b.Length)
        ' The 4 stride and height bytes push the first glyph 4 bytes further than in AN1182.
        CheckTable(frm, b, 8 + 4 * n + 4)
        Assert.Equal({stride, frm.MaxY - frm.MinY + 1}, {U(b, 8 + 4 * n, 2), U(b, 10 + 4 * n, 2)})
        For Each g As clsGlyph In frm.lst
            For y As Integer = 0 To frm.MaxY - frm.MinY
                For k As Integer = 0 To frm.MaxX - frm.MinX
                    ' The bit is 7 - k Mod 8, so column 0 is the most significant bit.
                    Assert.Equal(Ink(g, frm.MinX + k, frm.MinY + y) > 127, (b(g.Offset + y * stride + k \ 8) >> (7 - k Mod 8) And 1) = 1)
                Next
            Next
        Next
    End Sub

    <Theory>
    <InlineData(FontFormat.BitPack_Normal, 1)>
    <InlineData(FontFormat.BitPack_AA3, 3)>
    Public Sub GenerateCode_BitPack_BoxesPackedAsLevels(ByVal format As FontFormat, ByVal bpp As Integer)
        Dim frm As frmExport = Export(" Ag", If(format = FontFormat.BitPack_Normal, main.rbBitPackNormal, main.rbBitPackAA3))
        Dim b As Byte() = Generate(frm)
        ' Data starts after the 10 header bytes, n width bytes and 6 entry bytes per glyph; for
        ' example, n = 3 gives 31.
        Dim n As Integer = frm.lst.Count, offset As Integer = 10 + 7 * n
        Assert.Equal(frm.totalBytes, b.Length)
        Assert.Equal(New Byte() {0, CByte(bpp), 32, 0, CByte(31 + n), 0, CByte(frm.MaxY - frm.MinY + 1), 0, CByte(n), 0}, b.Take(10))
        For i As Integer = 0 To n - 1
            Dim g As clsGlyph = frm.lst(i), e As Integer = 10 + n + 6 * i
            Assert.Equal(g.Width, b(10 + i))
            Assert.Equal(offset, U(b, e, 3))
            If Not g.HasPixels Then
                Assert.Equal(New Byte() {0, 0, 0}, b.Skip(e + 3).Take(3))
                Continue For
            End If
            Assert.Equal({g.X1 - frm.MinX, g.Y1 - frm.MinY, g.Y2 - g.Y1 + 1}, {b(e + 3), b(e + 4), b(e + 5)})
            Dim bit As Integer = offset * 8
            For y As Integer = g.Y1 To g.Y2
                ' Columns run from X1 to the advance end, MinX + Width - 1, the same count that
                ' ConvertToBytesBitPack packs.
                For x As Integer = g.X1 To frm.MinX + g.Width - 1
                    Dim level As Integer = 0
                    For j As Integer = 0 To bpp - 1
                        level = level Or ((b(bit \ 8) >> (bit Mod 8)) And 1) << j
                        bit += 1
                    Next
                    ' The level is the ink scaled to 2^bpp - 1 steps. For example, ink 128 at 3
                    ' bpp gives Round(128 * 7 / 255) = 4.
                    Assert.Equal(CInt(Math.Round(Ink(g, x, y) * ((1 << bpp) - 1) / 255.0)), level)
                Next
            Next
            ' The next glyph starts at the next whole byte; for example, bit 83 rounds up to byte
            ' 11.
            offset = (bit + 7) \ 8
        Next
        Assert.Equal(b.Length, offset)
    End Sub

    <Fact>
    Public Sub GenerateCode_WithoutPixelsSaysSoAndOpensNoCode()
        ' The window is built directly with one blank 8x8 glyph, so generating finds no pixel
        ' data, shows only the message and opens no code window.
        Dim frm As New frmExport With {.LastFont = main.LastFont}
        frm.lst.Add(New clsGlyph(8, 8) With {.ID = 32})
        frm.Show()
        frm.btnGenerate.PerformClick()
        Assert.Null(code)
        Assert.Equal({"At least one character must have pixel data!"}, answerer.Messages)
    End Sub

    <Fact>
    Public Sub Map_ShowsSlotsFrom32AndScrollsPast256()
        main.chkASCII.Checked = True
        ' With ASCII on, the 96 printable codes and 200 characters from U+0400 fill slots 32 to
        ' 327.
        Dim frm As frmExport = Export(String.Concat(Enumerable.Range(&H400, 200).Select(AddressOf ChrW)), main.rbMicrochip)
        Dim cell As Func(Of Integer, String) = Function(i) frm.CharMap1.Controls("M" & i).Text
        Assert.Equal({"", " ", "!"}, {cell(31), cell(32), cell(33)})
        Dim bar As VScrollBar = frm.CharMap1.VBar
        Assert.Equal(5, bar.Maximum)
        Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, bar.Maximum))
        For i As Integer = 0 To 255
            ' Scrolled to row 5, cell i shows list entry 5 * 16 + i - 32, and cells past the end
            ' of the list are empty.
            Dim index As Integer = bar.Maximum * 16 + i - 32
            Assert.Equal(If(index < frm.lst.Count, ChrW(frm.lst(index).ID).ToString(), ""), cell(i))
        Next
    End Sub

    <Fact>
    Public Sub SaveBitmaps_WritesEachGlyphIntoTheChosenFolder()
        Dim frm As frmExport = Export("AB", main.rbMicrochip)
        ' The answerer picks the temp folder and reads the message; each glyph is saved as its
        ' code plus .bmp.
        frm.btnSaveBitmaps.PerformClick()
        Assert.Equal({"Bitmaps saved successfully!"}, answerer.Messages)
        Assert.Equal({"65.bmp", "66.bmp"}, IO.Directory.GetFiles(folder).Select(AddressOf IO.Path.GetFileName).OrderBy(Function(s) s))
        For Each g As clsGlyph In frm.lst
            Using saved As New Bitmap(IO.Path.Combine(folder, g.ID & ".bmp"))
                Assert.Equal(Pixels(g.Image), Pixels(saved))
                Assert.Contains(0, Pixels(saved))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub CodeWindow_CopiesAndSavesTheSelectedTab()
        Dim copied As String = Nothing, shown As String = Nothing
        ' This runs inside the open code window: it copies from the Basic tab, then saves the
        ' Pascal tab, which Answer names font.mpas.
        onCode = Sub(c)
                     c.TabControl1.SelectedTab = c.tabB
                     c.btnCopy.PerformClick()
                     copied = Clipboard.GetText()
                     c.TabControl1.SelectedTab = c.tabP
                     c.btnSave.PerformClick()
                     shown = c.txtP.Text
                 End Sub
        Generate(Export("A", main.rbBitPackAA2))
        Assert.Equal(code.txtB.Text, copied)
        Assert.Equal(shown, IO.File.ReadAllText(IO.Path.Combine(folder, "font.mpas")))
        Assert.Equal({"File saved!"}, answerer.Messages)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        ' The answerer is disposed first, which stops its timer and closes any open window before
        ' the folder is removed.
        IO.Directory.Delete(folder, True)
    End Sub

End Class
