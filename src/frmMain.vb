''' <summary>
''' Main window of a font generator: the user picks a font and extra characters, sees a rendered
''' preview, and exports glyph bitmaps. LastFont is the shared state: the font dialog sets it, and
''' the preview, the character box and the export all read it. Export builds an ordered list of
''' Unicode code points: ASCII, then the 128–255 bytes of the chosen code page decoded to Unicode,
''' then the typed characters. It maps each code point to a slot starting at 32, renders each into a
''' clsGlyph of one common size, and passes everything to a new frmExport. Load must run first,
''' since it fills the code page list the combo box is bound to.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Filled once in Load and bound to cmbCodePages, so the combo items are these clsCodePage
    ''' objects and export reads the selected one back.
    ''' </summary>
    Private lstCodePages As New List(Of clsCodePage)
    Public LastFont As New Font("Tahoma", 10.0F)

    Private Sub PreviewFont()

        ' Guards the draw, since Paint can call this at any time.
        If LastFont Is Nothing Then Return

        Dim CurrentBitmap As Bitmap
        Dim fG As Graphics
        Dim pt As PointF
        Dim sf As New StringFormat

        ' A new bitmap sized to the picture box on each call keeps the preview matching the box;
        ' for a 200x100 box the point is (100,50), and center alignment centers the text on it.
        CurrentBitmap = New Bitmap(picFontPreview.Width, picFontPreview.Height)
        pt = New PointF(picFontPreview.Width / 2, picFontPreview.Height / 2)

        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        fG = Graphics.FromImage(CurrentBitmap)
        fG.Clear(Color.White)
        ' One bit per pixel with grid fitting shows the text without anti-aliasing, close to a
        ' monochrome glyph.
        fG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        ' Blank or whitespace-only sample text falls back to showing the font name.
        If txtFontPreview.Text.Trim.Length = 0 Then
            fG.DrawString(LastFont.Name, LastFont, Brushes.Black, pt, sf)
        Else
            fG.DrawString(txtFontPreview.Text, LastFont, Brushes.Black, pt, sf)
        End If
        fG.Dispose()
        ' The new image is assigned before the old one is disposed, so the picture box never holds
        ' a disposed image.
        Dim LastBitmap As Image = picFontPreview.Image
        picFontPreview.Image = CurrentBitmap
        If LastBitmap IsNot Nothing Then LastBitmap.Dispose()

    End Sub

    Private Sub btnChooseFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChooseFont.Click

        Dim dlg As New FontDialog
        Dim result As DialogResult = Nothing

        If LastFont IsNot Nothing Then
            dlg.Font = LastFont
        Else
            dlg.Font = New Font("Tahoma", 10.0F)
        End If

        ' If ShowDialog throws an ArgumentException, the message is shown and result keeps its
        ' default value, which is not OK, so the font stays unchanged.
        Try
            result = dlg.ShowDialog()
        Catch ex As System.ArgumentException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try


        If result = Windows.Forms.DialogResult.OK Then

            LastFont = dlg.Font

            txtChars.Font = LastFont

            ' This fires TextChanged, which already redraws; the explicit call below still redraws
            ' when the family name is unchanged and no event fires.
            txtFontPreview.Text = LastFont.FontFamily.Name

            PreviewFont()

        End If

    End Sub

    Private Sub txtFontPreview_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFontPreview.TextChanged
        PreviewFont()
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 opens the help web page in the default browser; F2 shows the About dialog modally.
        If e.KeyCode = Keys.F1 Then
            Process.Start("http://www.libstock.com/projects/view/899/unicode-font-generator")
        ElseIf e.KeyCode = Keys.F2 Then
            frmAbout.ShowDialog()
        End If

    End Sub

    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Every form repaint rebuilds the preview bitmap.
        PreviewFont()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.cpFontCreator

        ' Registers the code pages provider so that GetEncoding can return the Windows code pages
        ' that export relies on, on runtimes that include only a few encodings by default.
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)

        'Windows
        lstCodePages.Add(New clsCodePage(1250, "(1250) Central Europe"))
        lstCodePages.Add(New clsCodePage(1251, "(1251) Cyrillic"))
        lstCodePages.Add(New clsCodePage(1252, "(1252) Latin I"))
        lstCodePages.Add(New clsCodePage(1253, "(1253) Greek"))
        lstCodePages.Add(New clsCodePage(1254, "(1254) Turkish"))
        lstCodePages.Add(New clsCodePage(1255, "(1255) Hebrew"))
        lstCodePages.Add(New clsCodePage(1256, "(1256) Arabic"))
        lstCodePages.Add(New clsCodePage(1257, "(1257) Baltic"))
        lstCodePages.Add(New clsCodePage(1258, "(1258) Vietnam"))
        lstCodePages.Add(New clsCodePage(874, "(874) Thai"))

        ' Binding errors are swallowed, which leaves the combo box empty.
        Try
            cmbCodePages.DataSource = lstCodePages
        Catch ex As Exception

        End Try


    End Sub

    Private Sub chkExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExt.CheckedChanged
        ' The code page list matters only when the extended 128–255 range is included.
        lblCodePage.Enabled = chkExt.Checked
        cmbCodePages.Enabled = chkExt.Checked
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        Dim lst As New List(Of Integer)
        Dim lstChars As New List(Of Integer)
        Dim valBytes() As Byte
        Dim code As Integer
        Dim decoded As Integer

        ' Read even when the extended range is off; the selected value is cast to the bound
        ' clsCodePage to get its code page number.
        code = CType(cmbCodePages.SelectedValue, clsCodePage).ID

        'Build unicode list
        If chkASCII.Checked Then
            'add ascii
            For i As Integer = 32 To 127
                ' The range includes 127, so ASCII contributes 96 entries.
                lst.Add(i)
            Next
        End If

        ' Each byte is decoded on its own, and AscW keeps the first UTF-16 unit of the result;
        ' under code page 1252, byte 128 decodes to U+20AC, so 8364 is added.
        If chkExt.Checked Then
            'Windows
            For i As Integer = 128 To 255

                'Go from code page to UTF-8
                valBytes = System.Text.Encoding.Convert(System.Text.Encoding.GetEncoding(code), System.Text.Encoding.UTF8, New Byte() {CType(i, Byte)})

                'go from UTF8 to Unicode
                decoded = AscW(System.Text.Encoding.UTF8.GetString(valBytes))

                'add the decoded value to the list
                lst.Add(decoded)

            Next
        End If

        ' Typed characters are added only if they are at least 32 and appear in neither list, so a
        ' repeated character is added once; a surrogate pair contributes its two halves as
        ' separate values.
        For i As Integer = 0 To txtChars.Text.Length - 1

            'search for unique characters
            Dim d As Integer = AscW(txtChars.Text.Chars(i))

            If d >= 32 And Not lst.Contains(d) And Not lstChars.Contains(d) Then
                lstChars.Add(d)
            End If

        Next

        'sort and add to list
        lstChars.Sort(AddressOf CompareNumbers)
        ' Only the typed characters are sorted, and they are appended after the fixed ranges.
        lst.AddRange(lstChars)

        Dim frm As New frmExport
        Dim lstGlyphs As List(Of clsGlyph) = frm.lst
        Dim dic As Dictionary(Of Integer, Integer) = frm.dic
        Dim g As clsGlyph = Nothing
        Dim hasPixels As Boolean = False
        Dim height As Integer
        Dim width As Integer = -1
        Dim rescaledWidth As Integer
        Dim sf As New StringFormat

        ' Every glyph gets the same height, the font's line height.
        height = LastFont.Height

        sf.Alignment = StringAlignment.Near
        sf.LineAlignment = StringAlignment.Near

        frm.LastFont = LastFont

        'add the total chars the preview
        frm.CharMap1.CharCount = lst.Count + 32

        'Measure the max width
        For i As Integer = 0 To lst.Count - 1

            ' The key is the code point and the value is its slot; list position i maps to slot
            ' 32+i.
            dic.Add(lst(i), 32 + i)

            Dim newSize As Size = TextRenderer.MeasureText(ChrW(lst(i)), LastFont)

            ' The common glyph width is 1.5 times the widest measured character; measured widths
            ' of 10 and 14 become 15 and 21, so width ends at 21.
            rescaledWidth = CInt(newSize.Width * 1.5)

            If rescaledWidth > width Then
                width = rescaledWidth
            End If

        Next

        'Convert fonts to monochrome
        For i As Integer = 0 To lst.Count - 1

            g = New clsGlyph(width, height)
            g.ID = lst(i)

            ' These three formats get a one-bit render; every other choice, including 3 and 4 bpp,
            ' is rendered with the BitPack_AA2 setting.
            If rbMicrochip.Checked Or _
                rbBitPackNormal.Checked Or _
                rbFT800_L1.Checked Then

                g.RenderCharUnicode(lst(i), LastFont, FontFormat.BitPack_Normal, sf)

            Else

                'use 4bpp, 2bpp
                g.RenderCharUnicode(lst(i), LastFont, FontFormat.BitPack_AA2, sf)

            End If

            lstGlyphs.Add(g)

        Next

        'Determine if we have any pixels
        ' The loop exits at the first glyph with pixels, so Measure runs only up to that glyph
        ' here.
        For Each g In lstGlyphs
            g.Measure()
            If g.HasPixels = True Then
                hasPixels = True
                Exit For
            End If
        Next

        ' Export stops only when no glyph at all has pixels; glyphs without pixels are kept
        ' otherwise.
        If Not hasPixels Then
            MsgBox("At least one character must have pixel data!", MsgBoxStyle.Critical, "Error")
            Return
        End If

        ' The output format follows the checked radio button.
        If rbMicrochip.Checked Then
            frm.format = FontFormat.Microchip_AN1182
        ElseIf rbFT800_L1.Checked Then
            frm.format = FontFormat.FT800_L1
        ElseIf rbBitPackNormal.Checked Then
            frm.format = FontFormat.BitPack_Normal
        ElseIf rbBitPackAA2.Checked Then
            frm.format = FontFormat.BitPack_AA2
        ElseIf rbBitPackAA3.Checked Then
            frm.format = FontFormat.BitPack_AA3
        ElseIf rbBitPackAA4.Checked Then
            frm.format = FontFormat.BitPack_AA4
        End If

        If rbMicrochip.Checked Then
            ' The window title shows the font name, style, size and a label for the format; the
            ' FT800 branch tests frm.format, which was set from the same radio button just above.
            frm.Text = String.Format("Font: {0}, Style: {1}, Size: {2} - {3}", _
                                    LastFont.Name, _
                                    LastFont.Style.ToString, _
                                    LastFont.Size, _
                                    "Microchip AN1182")
        ElseIf frm.format = FontFormat.FT800_L1 Then
            frm.Text = String.Format("Font: {0}, Style: {1}, Size: {2} - {3}", _
                                    LastFont.Name, _
                                    LastFont.Style.ToString, _
                                    LastFont.Size, _
                                    "FT800 (L1)")
        ElseIf rbBitPackNormal.Checked Then
            frm.Text = String.Format("Font: {0}, Style: {1}, Size: {2} - {3}", _
                                    LastFont.Name, _
                                    LastFont.Style.ToString, _
                                    LastFont.Size, _
                                    "BitPack")
        ElseIf rbBitPackAA2.Checked Then
            frm.Text = String.Format("Font: {0}, Style: {1}, Size: {2} - {3}", _
                                    LastFont.Name, _
                                    LastFont.Style.ToString, _
                                    LastFont.Size, _
                                    "BitPack, AA 2 bpp")
        ElseIf rbBitPackAA3.Checked Then
            frm.Text = String.Format("Font: {0}, Style: {1}, Size: {2} - {3}", _
                                    LastFont.Name, _
                                    LastFont.Style.ToString, _
                                    LastFont.Size, _
                                    "BitPack, AA 3 bpp")
        ElseIf rbBitPackAA4.Checked Then
            frm.Text = String.Format("Font: {0}, Style: {1}, Size: {2} - {3}", _
                                    LastFont.Name, _
                                    LastFont.Style.ToString, _
                                    LastFont.Size, _
                                    "BitPack, AA 4 bpp")
        End If

        ' Shown modeless with this form as owner, so the main window stays usable.
        frm.Show(Me)

    End Sub

    Private Shared Function CompareNumbers(ByVal x As Integer, ByVal y As Integer) As Integer
        ' Ascending integer order, used to sort the typed characters.
        Return x.CompareTo(y)
    End Function

    Private Sub lblHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHelp.Click
        ' Opens the same help page as F1.
        Process.Start("http://www.libstock.com/projects/view/899/unicode-font-generator")
    End Sub

    Private Sub lblAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbout.Click
        ' Opens the About dialog owned by this form, unlike the F2 path, which passes no owner.
        frmAbout.ShowDialog(Me)
    End Sub
End Class
