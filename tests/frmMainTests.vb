Imports System.Text

Public Class frmMainTests
    Implements IDisposable

    Private ReadOnly main As New frmMain
    Private ReadOnly answerer As clsModalAnswerer

    Public Sub New()
        answerer = New clsModalAnswerer(AddressOf Answer)
        main.Show()
    End Sub

    ''' <summary>
    ''' Every font dialog that these tests open returns this 20-point generic monospace font.
    ''' </summary>
    Private chosenFont As Font = New Font(FontFamily.GenericMonospace, 20)
    Private aboutShown As String

    ''' <summary>
    ''' The About window has its title and version recorded and is closed with OK. Any other modal
    ''' window is treated as the font dialog, given chosenFont and confirmed.
    ''' </summary>
    Private Sub Answer(ByVal f As Form)
        If TypeOf f Is frmAbout Then
            Dim about As frmAbout = DirectCast(f, frmAbout)
            aboutShown = about.lblTitle.Text & " " & about.lblVersion.Text
            about.btnOK.PerformClick()
        Else
            DialogOf(Of FontDialog)(f).Font = chosenFont
            Find(Of Button)(f, "OK").PerformClick()
        End If
    End Sub

    Private Function Export() As frmExport
        main.btnExport.PerformClick()
        ' SingleOrDefault gives Nothing when the export was refused and no window opened.
        Return Application.OpenForms.OfType(Of frmExport).SingleOrDefault()
    End Function

    <Fact>
    Public Sub Start_ListsTheCodePagesByName()
        ' Items are read as displayed, which for clsCodePage is the name from ToString.
        Dim items As String() = main.cmbCodePages.Items.Cast(Of Object).Select(Function(o) main.cmbCodePages.GetItemText(o)).ToArray()
        Assert.Equal(10, items.Length)
        Assert.Equal("(1250) Central Europe", items.First())
        Assert.Equal("(874) Thai", items.Last())
        Assert.NotNull(main.Icon)
    End Sub

    <Fact>
    Public Sub FontPreview_DrawsTheTextAndFallsBackToTheFontName()
        ' The font name's preview is the reference, and text of only spaces must fall back to
        ' drawing that name.
        main.txtFontPreview.Text = main.LastFont.Name
        Dim named As List(Of Integer) = Pixels(main.picFontPreview.Image)
        main.txtFontPreview.Text = "Xy"
        Assert.NotEqual(named, Pixels(main.picFontPreview.Image))
        main.txtFontPreview.Text = "  "
        Assert.Equal(named, Pixels(main.picFontPreview.Image))
    End Sub

    <Fact>
    Public Sub ChooseFont_ShowsItInPreviewCharactersAndPreviewText()
        ' After the font is chosen, the preview text becomes the family name and is redrawn in the
        ' new font.
        main.txtFontPreview.Text = " "
        Dim before As List(Of Integer) = Pixels(main.picFontPreview.Image)
        main.btnChooseFont.PerformClick()
        Assert.Equal(chosenFont, main.LastFont)
        Assert.Equal(chosenFont, main.txtChars.Font)
        Assert.Equal(chosenFont.FontFamily.Name, main.txtFontPreview.Text)
        Assert.NotEqual(before, Pixels(main.picFontPreview.Image))
    End Sub

    <Fact>
    Public Sub ExtendedRange_EnablesTheCodePageList()
        Assert.False(main.cmbCodePages.Enabled)
        main.chkExt.Checked = True
        Assert.True(main.cmbCodePages.Enabled And main.lblCodePage.Enabled)
        main.chkExt.Checked = False
        Assert.False(main.cmbCodePages.Enabled Or main.lblCodePage.Enabled)
    End Sub

    <Fact>
    Public Sub Export_TakesAsciiCodePageAndTypedCharactersOnceInSlotsFrom32()
        main.chkExt.Checked = True
        ' Index 3 is code page 1253, whose characters for bytes 128 to 255 follow the 96 printable
        ' ASCII codes.
        main.cmbCodePages.SelectedIndex = 3
        ' A character that is already present, such as €, or repeated, such as ä, is not added
        ' again, and line breaks add nothing. The two new characters follow in ascending code
        ' order, ä before 中, though they were typed the other way round.
        main.txtChars.Text = "€中ä€" & vbCrLf & "ä"
        Dim frm As frmExport = Export()

        Dim expected As New List(Of Integer)(Enumerable.Range(32, 96))
        For b As Integer = 128 To 255
            expected.Add(AscW(Encoding.GetEncoding(1253).GetString(New Byte() {CByte(b)})))
        Next
        expected.AddRange({&HE4, &H4E2D})
        Assert.Equal(expected, frm.lst.Select(Function(g) g.ID))
        For i As Integer = 0 To expected.Count - 1
            ' dic maps each code to its slot, which is the list index plus 32.
            Assert.Equal(32 + i, frm.dic(expected(i)))
        Next
        ' CharCount also counts the 32 slots below the first entry.
        Assert.Equal(expected.Count + 32, frm.CharMap1.CharCount)
        Assert.Equal(String.Format("Font: {0}, Style: Regular, Size: 10 - Microchip AN1182", main.LastFont.Name), frm.Text)
    End Sub

    <Fact>
    Public Sub Export_EachFormatSetsTitleFormatAndRenderingMode()
        main.chkASCII.Checked = False
        main.txtChars.Text = "W@"
        Dim cases As New List(Of Tuple(Of RadioButton, FontFormat, String)) From {
            Tuple.Create(main.rbMicrochip, FontFormat.Microchip_AN1182, "Microchip AN1182"),
            Tuple.Create(main.rbFT800_L1, FontFormat.FT800_L1, "FT800 (L1)"),
            Tuple.Create(main.rbBitPackNormal, FontFormat.BitPack_Normal, "BitPack"),
            Tuple.Create(main.rbBitPackAA2, FontFormat.BitPack_AA2, "BitPack, AA 2 bpp"),
            Tuple.Create(main.rbBitPackAA3, FontFormat.BitPack_AA3, "BitPack, AA 3 bpp"),
            Tuple.Create(main.rbBitPackAA4, FontFormat.BitPack_AA4, "BitPack, AA 4 bpp")}
        For Each c In cases
            c.Item1.Checked = True
            Dim frm As frmExport = Export()
            Assert.Equal(c.Item2, frm.format)
            Assert.EndsWith(" - " & c.Item3, frm.Text)
            ' Grey levels must appear only for the anti-aliased formats, which the enum lists from
            ' BitPack_AA2 on.
            Dim grey As Boolean = frm.lst.Any(Function(g) Pixels(g.Image).Any(Function(r) r > 0 And r < 255))
            Assert.Equal(c.Item2 >= FontFormat.BitPack_AA2, grey)
            ' Each window is closed so that the next Export finds at most one.
            frm.Close()
        Next
    End Sub

    <Fact>
    Public Sub Export_WithoutPixelsSaysSoAndOpensNothing()
        main.chkASCII.Checked = False
        ' Spaces alone render no pixels, so Export shows the message and opens no window.
        main.txtChars.Text = "   "
        Assert.Null(Export())
        Assert.Equal({"At least one character must have pixel data!"}, answerer.Messages)
    End Sub

    <Fact>
    Public Sub About_OpensFromF2AndFromTheLink()
        ' F2 reaches the form through OnKeyDown; both routes must open the About window with its
        ' title and version 1.0.
        Raise(main, "OnKeyDown", New KeyEventArgs(Keys.F2))
        Assert.Equal("Unicode Font Generator Version 1.0", aboutShown)
        aboutShown = Nothing
        main.lblAbout.PerformClick()
        Assert.Equal("Unicode Font Generator Version 1.0", aboutShown)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
    End Sub

End Class
