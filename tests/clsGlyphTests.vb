''' <summary>
''' Checks Measure: a blank 20x16 cell gives (20,16)-(0,0) without pixels, and a light-grey and a
''' black pixel give their joint box.
''' </summary>
Public Class clsGlyphTests

    <Fact>
    Public Sub Measure_GivesTheBoxOfWhatIsNotWhiteOrTheEmptyResult()
        Dim g As New clsGlyph(20, 16)
        Assert.Equal({New Point(20, 16), New Point(0, 0)}, g.Measure())
        Assert.False(g.HasPixels)
        g.Image.SetPixel(3, 12, Color.LightGray)
        g.Image.SetPixel(9, 4, Color.Black)
        Assert.Equal({New Point(3, 4), New Point(9, 12)}, g.Measure())
        Assert.True(g.HasPixels)
    End Sub

End Class
