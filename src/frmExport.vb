''' <summary>
''' Shows the caller's glyph list in a read-only character map and turns it into font source code in
''' one of several formats. The caller fills lst, format and LastFont before the form loads. Cells
''' from code 32 onward show the glyphs in list order. On Generate, the shared bounding box is
''' widened over every glyph, widths are set, each glyph is converted to bytes, offsets are laid out
''' after a header whose size depends on the format, and three code variants are written into a
''' frmCode dialog. Each glyph can also be saved as a bitmap.
''' </summary>
Public Class frmExport

    Public lst As New List(Of clsGlyph)
    Public fnt As Font
    Public startID As Integer
    Public dic As New Dictionary(Of Integer, Integer)
    Public format As FontFormat
    Public LastFont As Font
    Public MinID As UInt16
    Public MaxID As UInt16
    ''' <summary>
    ''' The minimums start at 255 and the maximums at 0, so the first measured glyph replaces all
    ''' four values.
    ''' </summary>
    Public MinX As Byte = &HFF
    Public MinY As Byte = &HFF
    Public MaxX As Byte = &H0
    Public MaxY As Byte = &H0
    Public totalChars As Integer = 0
    Public totalBytes As Integer = 0
    Public startAddr As Integer = 0

    Private Sub frmExport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.cpFontCreator
        UpdateMap(0)
        Me.CharMap1.Editable = False
    End Sub
    Private Sub CharMap1_ScrollValueChanged(value As Integer) Handles CharMap1.ScrollValueChanged
        If value >= 0 Then UpdateMap(value)
    End Sub

    Private Sub UpdateMap(Optional VBarPosition As Integer = 0)
        Dim i As Integer
        ' Each scroll step moves one row of 16 cells, and 256 cells make 16 rows. For example,
        ' VBarPosition 3 gives firstID 48 and index 16, so cell 0 shows the 17th glyph.
        Dim firstID As Integer = VBarPosition * 16
        Dim index As Integer = 0

        ' index maps the first visible cell onto the list. At a firstID of 32 or lower the list
        ' starts at its first glyph.
        If firstID > 32 Then index = firstID - 32 Else index = 0
        For i = 0 To 255
            ' space has ascii code of 32, so fields before it should be blank!
            If firstID + i < 32 Then
                CharMap1.SetText(i, "")
            Else
                ' first check if we are in the range of our unicode string
                ' then write the characters into our charmap
                If index < lst.Count Then
                    ' The cell shows the glyph's own ID, not firstID + i.
                    CharMap1.SetText(i, ChrW(lst(index).ID))
                    index += 1
                Else
                    ' if not we just blank the field out
                    CharMap1.SetText(i, "")
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Measure returns two points: element 0 only ever lowers the minimums and element 1 only ever
    ''' raises the maximums. The conversion to Byte throws if a coordinate falls outside 0 to 255.
    ''' </summary>
    Public Sub MeasureChars()
        Dim i As Integer
        Dim c As System.Drawing.Point()
        For i = 0 To lst.Count - 1
            c = lst(i).Measure
            If c(0).X < MinX Then MinX = CType(c(0).X, Byte)
            If c(0).Y < MinY Then MinY = CType(c(0).Y, Byte)
            If c(1).X > MaxX Then MaxX = CType(c(1).X, Byte)
            If c(1).Y > MaxY Then MaxY = CType(c(1).Y, Byte)
        Next
    End Sub

    Private Sub btnGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerate.Click
        Dim c As clsGlyph
        Dim f As frmCode
        Dim i As Integer, j As Integer

        ' First we measure or character
        MeasureChars()


        ' Next we check if we have pixels on the form at all
        Dim HasPixels As Boolean = False
        For Each c In lst
            If c.HasPixels Then
                HasPixels = True
                Exit For
            End If
        Next
        ' If no glyph has pixels, the method stops here, so an empty list never reaches the width
        ' or offset steps.
        If Not HasPixels Then
            MsgBox("At least one character must have pixel data!", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If


        ' calculate width
        If format = FontFormat.Microchip_AN1182 Or format = FontFormat.FT800_L1 Then
            For Each c In lst
                If c.HasPixels Then
                    ' The width runs from the shared left edge to the glyph's right edge. For
                    ' example, MinX 2 and X2 9 give a width of 8.
                    c.Width = CType(c.X2 - Me.MinX, Integer) + 1
                Else
                    ' A blank glyph gets a quarter of the box width, with a minimum of 1. For
                    ' example, MinX 2 and MaxX 13 give (11 + 1) \ 2 = 6, then 6 \ 2 = 3.
                    c.Width = (CType(Me.MaxX - Me.MinX, Integer) + 1) \ 2
                    c.Width = c.Width \ 2
                    If c.Width = 0 Then c.Width = 1
                End If
            Next
        ElseIf format = FontFormat.BitPack_AA2 Or format = FontFormat.BitPack_AA3 Or format = FontFormat.BitPack_AA4 Or format = FontFormat.BitPack_Normal Then
            For Each c In lst
                If c.HasPixels Then
                    c.Width = CType(c.X2 - Me.MinX, Integer) + 1
                Else
                    c.Width = (CType(Me.MaxX - Me.MinX, Integer) + 1) \ 2
                    c.Width = c.Width \ 2
                    If c.Width = 0 Then c.Width = 1
                End If
            Next
        End If

        ' Then we calculate total bytes - with and without range restriction
        totalChars = lst.Count
        ' IDs are taken as consecutive from 32, so 95 glyphs give a MaxID of 126.
        MinID = 32
        MaxID = (lst.Count) + 32 - 1

        If format = FontFormat.Microchip_AN1182 Then

            ' An 8-byte header plus a 4-byte table entry per character, so 95 characters give 388
            ' bytes before any glyph data.
            totalBytes = 8 + 4 * (totalChars)


            For Each c In lst
                ' The conversion fills each glyph's byte data, which the offset loop below reads
                ' through Bytes.Length.
                c.ConvertToBytes(Me.MinX, Me.MinY, Me.MaxX, Me.MaxY)
                totalBytes += c.TotalBytes
            Next
        ElseIf format = FontFormat.FT800_L1 Then
            ' The same header and table, then the 4 bytes of stride and height.
            totalBytes = 8 + 4 * (totalChars) + 4


            For Each c In lst
                c.ConvertToBytes_FT800_L1(Me.MinX, Me.MinY, Me.MaxX, Me.MaxY)
                totalBytes += c.TotalBytes
            Next

        ElseIf format = FontFormat.BitPack_AA2 Or format = FontFormat.BitPack_AA3 Or format = FontFormat.BitPack_AA4 Or format = FontFormat.BitPack_Normal Then
            'this is a bit-packed, proportional format  - 
            ' and we cover the whole character table
            totalBytes = 10 + ((MaxID - MinID) + 1) + (lst.Count * 6)

            For Each c In lst
                c.ConvertToBytesBitPack(format, Me.MinX, Me.MinY, Me.MaxX, Me.MaxY)
                totalBytes += c.TotalBytes
            Next
        End If
        If format = FontFormat.Microchip_AN1182 Then
            ' startAddr equals the header size, so the first glyph's data follows the table
            ' directly.
            startAddr = 8 + 4 * (totalChars)
        ElseIf format = FontFormat.BitPack_AA2 Or format = FontFormat.BitPack_AA3 Or format = FontFormat.BitPack_AA4 Or format = FontFormat.BitPack_Normal Then
            startAddr = 10 + ((MaxID - MinID) + 1) + (lst.Count * 6)
        ElseIf format = FontFormat.FT800_L1 Then
            startAddr = 8 + 4 * (totalChars) + 4
        End If
        j = 0
        ' i only counts the loop, and j walks the list. Offsets accumulate: with a start of 388
        ' and a first glyph of 12 bytes, the glyphs get offsets 388 and then 400.
        For i = MinID To MaxID
            lst(j).Offset = startAddr
            startAddr += lst(j).Bytes.Length
            j += 1
        Next
        ' Finally we call out generator functions to generate the code
        f = New frmCode
        If format = FontFormat.Microchip_AN1182 Then
            ' The same glyph data is rendered three times, selected by the key strings "mC", "mB"
            ' and "mP".
            f.txtC.Text = CreateCode("mC", LastFont, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
            f.txtB.Text = CreateCode("mB", LastFont, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
            f.txtP.Text = CreateCode("mP", LastFont, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
        ElseIf format = FontFormat.FT800_L1 Then
            f.txtC.Text = CreateCode_FT800_L1("mC", LastFont, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
            f.txtB.Text = CreateCode_FT800_L1("mB", LastFont, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
            f.txtP.Text = CreateCode_FT800_L1("mP", LastFont, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
        ElseIf format = FontFormat.BitPack_AA2 Or format = FontFormat.BitPack_AA3 Or format = FontFormat.BitPack_AA4 Or format = FontFormat.BitPack_Normal Then
            f.txtC.Text = CreateCodeBitPack("mC", LastFont, format, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
            f.txtB.Text = CreateCodeBitPack("mB", LastFont, format, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
            f.txtP.Text = CreateCodeBitPack("mP", LastFont, format, lst, MinID, MaxID, totalBytes, MinX, MinY, MaxX, MaxY)
        End If
        ' The dialog is modal, so the code form is disposed only after the user closes it.
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub frmExport_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' A new 12-point font is built only when the family differs, not on every paint.
        If CharMap1.Font Is Nothing OrElse CharMap1.Font.FontFamily.Name <> LastFont.FontFamily.Name Then
            CharMap1.Font = New Font(LastFont.FontFamily, 12)
        End If
    End Sub

    Private Sub btnSaveBitmaps_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveBitmaps.Click
        Dim dlg As New FolderBrowserDialog
        Dim c As clsGlyph
        dlg.ShowNewFolderButton = True
        dlg.ShowDialog()
        ' Only a non-empty chosen path leads to any files being written.
        If dlg.SelectedPath.Length > 0 Then
            Try
                For Each c In lst
                    ' Each file is named after the glyph ID, for example 65.bmp. The first
                    ' exception ends the loop, and files already written stay on disk.
                    c.Image.Save(IO.Path.Combine(dlg.SelectedPath, c.ID & ".bmp"), System.Drawing.Imaging.ImageFormat.Bmp)
                Next
                MsgBox("Bitmaps saved successfully!", MsgBoxStyle.Information, "Success")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

        End If
    End Sub
End Class
