''' <summary>
''' Tests CharMap on a shown host form by raising mouse events on its child cells, found by the name
''' "M" plus the code. Clicks must toggle selection only from code 32 on and only while Editable,
''' ranges must select and deselect, and double clicks must report the code. Dispose closes the
''' host.
''' </summary>
Public Class CharMapTests
    Implements IDisposable

    Private ReadOnly host As New Form
    Private ReadOnly map As New CharMap
    Private ReadOnly left As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
    Private doubleClicked As Integer = -1

    Public Sub New()
        host.Controls.Add(map)
        host.Show()
        ' doubleClicked keeps -1 until the event fires and copies map.MouseChar.
        AddHandler map.MouseCharDoubleClick, Sub() doubleClicked = map.MouseChar
    End Sub

    Private Function Cell(ByVal i As Integer) As Control
        Return map.Controls("M" & i)
    End Function

    <Fact>
    Public Sub Click_TogglesSelectionFrom32OnAndOnlyWhenEditable()
        Raise(Cell(65), "OnMouseDown", left)
        Assert.True(map.IsSelected(65))
        Assert.Equal(New Byte() {65}, map.SelectedChars)
        Raise(Cell(65), "OnMouseDown", left)
        Assert.False(map.IsSelected(65))
        Assert.Empty(map.SelectedChars)
        ' Code 20 lies below 32, so this click selects nothing.
        Raise(Cell(20), "OnMouseDown", left)
        map.Editable = False
        Raise(Cell(66), "OnMouseDown", left)
        Assert.False(map.IsSelected(20) Or map.IsSelected(66))
    End Sub

    <Fact>
    Public Sub SelectRange_TakesReversedBoundsAndDeselectRangeClearsPart()
        map.SelectRange(70, 66)
        map.DeselectRange(66, 68)
        ' SelectRange(70, 66) marks 66 to 70 despite the reversed bounds; clearing 66 to 68 leaves
        ' only 69 and 70 selected among 65 to 71.
        Assert.Equal({False, False, False, False, True, True, False}, Enumerable.Range(65, 7).Select(Function(i) map.IsSelected(CByte(i))))
    End Sub

    <Fact>
    Public Sub DoubleClick_RaisesTheEventWithTheCodeFrom32On()
        Raise(Cell(10), "OnMouseDoubleClick", left)
        Assert.Equal(-1, doubleClicked)
        Raise(Cell(40), "OnMouseDoubleClick", left)
        Assert.Equal(40, doubleClicked)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        host.Close()
    End Sub

End Class
