''' <summary>
''' A user control that shows a 16 by 16 grid of labels for character codes 0 to 255. It has hex
''' column and row headers and a vertical scroll bar whose range follows CharCount. The Load handler
''' builds every label by copying size, border and alignment from two template labels, and the host
''' fills cell text through SetText. A cell counts as selected while its back colour is Lime: left
''' clicks toggle that when Editable is on, and clicked codes are kept in SelectedChars. Mouse
''' handlers store the hovered or double-clicked code in public fields before raising events, so
''' listeners read those fields inside their handlers.
''' </summary>
Public Class CharMap

    Public Event SelectedCharChanged()
    Public Event MouseCharMove()
    Public Event MouseCharDoubleClick()
    Public Event ScrollValueChanged(ByVal value As Integer)
    Private lblAddr(0 To 31) As Label
    Private lblMap(0 To 255) As Label
    Private _codePage As Integer = 1250
    Private _fnt As Drawing.Font = Nothing
    Private _editable As Boolean = True
    Private _totalChars As UInteger = 256
    Public SelectedCharCode As Integer = -1 'code of char under mouse cursor
    Public SelectedChars As List(Of Byte)
    Public MouseChar As Byte = 0
    Public Sub New()

        ' Toto volání je vyžadováno návrhářem.
        InitializeComponent()

        ' Přidat libovolnou inicializaci po volání InitializeComponent().
        SelectedChars = New List(Of Byte)
        ' VBar's Scroll is wired here by hand, while Load is wired through Handles.
        AddHandler VBar.Scroll, AddressOf VBar_Scroll
    End Sub


    Public Property CharCount() As Integer
        Get
            Return CInt(_totalChars)
        End Get
        Set(ByVal value As Integer)
            _totalChars = CUInt(value)
            ' Maximum is the number of 16-character rows minus the 16 rows on screen, for example
            ' 256 gives (256+15)\16-16 = 0 and 512 gives 16. A negative value makes CUInt throw
            ' before anything is stored, and widening to Long keeps the added 15 from overflowing.
            VBar.Maximum = CInt((CLng(_totalChars) + 15) \ 16 - 16)
        End Set
    End Property

    Public Property Editable() As Boolean
        Get
            Return _editable
        End Get
        Set(ByVal value As Boolean)
            _editable = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer over the grid cells; CharCode must be 0 to 255 and Load must already have
    ''' created the labels.
    ''' </summary>
    Default Public Property CharVisible(ByVal CharCode As Integer) As Boolean
        Get
            Return lblMap(CharCode).Visible
        End Get
        Set(ByVal value As Boolean)
            lblMap(CharCode).Visible = value
        End Set
    End Property

    Public Shadows Property Font() As Drawing.Font
        Get
            Return _fnt
        End Get
        Set(ByVal value As Drawing.Font)
            ' Only the family and style of the given font are kept, and the size comes from the
            ' template label so text still fits the fixed cell size. Cells not yet created are
            ' skipped, and Load later gives new cells the template font instead.
            _fnt = New Drawing.Font(value.FontFamily, Me.lblTemplateMap.Font.Size, value.Style)
            Try
                For i As Integer = 0 To 255
                    If lblMap(i) IsNot Nothing Then
                        lblMap(i).Font = _fnt
                    End If
                Next
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Property CodePage() As Integer
        Get
            Return _codePage
        End Get
        Set(ByVal value As Integer)
            _codePage = value
        End Set
    End Property

    Public ReadOnly Property IsSelected(ByVal CharCode As Byte) As Boolean
        Get
            ' Selection is read back from the colour, so anything that paints a cell Lime,
            ' including SelectRange, makes it report as selected.
            If lblMap(CharCode).BackColor = Drawing.Color.Lime Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Ends are swapped so SelectRange(70, 65) paints 65 to 70. Since both are Bytes, the bounds
    ''' test holds on every call and 1 is returned. Only colours change; SelectedChars is left as it
    ''' was.
    ''' </summary>
    Public Function SelectRange(ByVal SelStart As Byte, ByVal SelEnd As Byte) As Object
        If SelStart > SelEnd Then
            Dim b As Byte = SelEnd
            SelEnd = SelStart
            SelStart = b
        End If
        If SelStart >= 0 And SelEnd <= 255 Then
            For i As Integer = SelStart To SelEnd
                Me.lblMap(i).BackColor = Drawing.Color.Lime
            Next
        Else
            Return 0
        End If
        Return 1
    End Function

    Public Function DeselectRange(ByVal SelStart As Byte, ByVal SelEnd As Byte) As Object
        If SelStart > SelEnd Then
            Dim b As Byte = SelEnd
            SelEnd = SelStart
            SelStart = b
        End If
        If SelStart >= 0 And SelEnd <= 255 Then
            For i As Integer = SelStart To SelEnd
                ' Window is also the colour MouseDown tests to decide that a cell is unselected.
                Me.lblMap(i).BackColor = Drawing.SystemColors.Window
            Next
        Else
            Return 0
        End If
        Return 1
    End Function

    Private Sub CharMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Hornni a levy popisek
        For i As Integer = 0 To 15
            With Me.lblTemplateAddress
                'Horni popisek
                Me.lblAddr(i) = New Label
                Me.lblAddr(i).Name = "C" + i.ToString
                Me.lblAddr(i).AutoSize = .AutoSize
                Me.lblAddr(i).Size = .Size
                Me.lblAddr(i).BorderStyle = .BorderStyle
                Me.lblAddr(i).TextAlign = .TextAlign
                Me.lblAddr(i).Text = Convert.ToString(i, 16).ToUpper
                Me.lblAddr(i).Top = 0
                ' Each step is one pixel less than the width so neighbouring borders overlap; with
                ' width 20, header 0 sits at 19 and header 1 at 38.
                Me.lblAddr(i).Left = (i + 1) * .Width - i - 1
                Me.lblAddr(i).Visible = True
                Me.Controls.Add(Me.lblAddr(i))
                AddHandler Me.lblAddr(i).MouseEnter, AddressOf Me.lblAddr_MouseEnter
            End With
        Next
        'Leva hornni popisek
        For i As Integer = 0 To 15
            With Me.lblTemplateAddress
                Me.lblAddr(i + 16) = New Label
                ' Row headers reuse the same array, taking slots 16 to 31.
                Me.lblAddr(i + 16).Name = "R" + i.ToString
                Me.lblAddr(i + 16).AutoSize = .AutoSize
                Me.lblAddr(i + 16).Size = .Size
                Me.lblAddr(i + 16).BorderStyle = .BorderStyle
                Me.lblAddr(i + 16).TextAlign = .TextAlign
                Me.lblAddr(i + 16).Text = Convert.ToString(i, 16).ToUpper
                Me.lblAddr(i + 16).Left = 0
                Me.lblAddr(i + 16).Top = (i + 1) * .Height - i - 1
                Me.lblAddr(i + 16).Visible = True
                Me.Controls.Add(Me.lblAddr(i + 16))
                AddHandler Me.lblAddr(i + 16).MouseEnter, AddressOf Me.lblAddr_MouseEnter
            End With
        Next
        'Matice
        For i As Integer = 0 To 255
            With Me.lblTemplateMap
                Me.lblMap(i) = New Label
                Me.lblMap(i).Name = "M" + i.ToString
                Me.lblMap(i).AutoSize = .AutoSize
                Me.lblMap(i).Font = .Font
                Me.lblMap(i).Size = .Size
                Me.lblMap(i).BorderStyle = .BorderStyle
                Me.lblMap(i).TextAlign = .TextAlign
                Me.lblMap(i).UseMnemonic = False 'pro vyhodnocovani stisku pismene
                ' Top is 30 + row*(height-1); with height 20, code 17 (row 1) goes to 49, and Left
                ' uses the column the same way. The 30-pixel offset leaves room for the headers.
                Me.lblMap(i).Top = 30 - (i \ 16) + ((i \ 16) * .Height)
                Me.lblMap(i).Left = 30 - (i Mod 16) + ((i Mod 16) * .Width)
                Me.lblMap(i).Visible = True
                Me.lblMap(i).BackColor = Drawing.SystemColors.Window
                Me.Controls.Add(Me.lblMap(i))
                ' Codes below 32 get no MouseDown handler, so they can't be toggled by clicking.
                If i >= 32 Then AddHandler Me.lblMap(i).MouseDown, AddressOf Me.lblMap_MouseDown
                AddHandler Me.lblMap(i).MouseMove, AddressOf Me.lblMap_MouseMove
                AddHandler Me.lblMap(i).MouseEnter, AddressOf Me.lblMap_MouseEnterLeave
                AddHandler Me.lblMap(i).MouseLeave, AddressOf Me.lblMap_MouseEnterLeave
                AddHandler Me.lblMap(i).MouseDoubleClick, AddressOf Me.lblMap_MouseDoubleClick
            End With
        Next

        Me.VBar.Left = Me.lblMap(15).Left + Me.lblMap(15).Width + 5
        Me.VBar.Top = Me.lblMap(0).Top - 1
        ' The bar spans from the first grid row down to just below the last row header,
        ' lblAddr(31).
        Me.VBar.Height = Me.lblAddr(31).Top - Me.VBar.Top + Me.lblAddr(31).Height + 2
        Me.VBar.Maximum = CInt((CLng(Me._totalChars) + 15) \ 16 - 16)
    End Sub

    Private Sub VBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
        ' Only the new value is passed on; the control itself changes no cell text when scrolled.
        RaiseEvent ScrollValueChanged(e.NewValue)
    End Sub

    Private Sub lblAddr_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' Hovering a header reports no character under the cursor.
        Me.SelectedCharCode = -1
        RaiseEvent MouseCharMove()
    End Sub

    ''' <summary>
    ''' One handler serves both enter and leave. On leave the sender is still a grid cell, so the
    ''' code stays that cell's until the next enter; -1 appears only if the sender is not a grid
    ''' cell.
    ''' </summary>
    Private Sub lblMap_MouseEnterLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Label = DirectCast(sender, Label)
        Dim b As Boolean = False
        For i As Integer = 0 To 255
            If c.Equals(Me.lblMap(i)) Then
                Me.SelectedCharCode = i
                b = True
                Exit For
            End If
        Next
        If b Then
            RaiseEvent MouseCharMove()
        Else
            Me.SelectedCharCode = -1
        End If
    End Sub

    Private Sub lblMap_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        If Not _editable Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Left click toggles between Window and Lime, adding the code to SelectedChars without
            ' duplicates or removing it.
            If lbl.BackColor = Drawing.SystemColors.Window Then
                lbl.BackColor = Drawing.Color.Lime
                For i As Integer = 0 To 255
                    If (lbl.Equals(lblMap(i))) Then
                        If Not Me.SelectedChars.Contains(CByte(i)) Then
                            Me.SelectedChars.Add(CByte(i))
                        End If
                    End If
                Next
            Else
                lbl.BackColor = Drawing.SystemColors.Window
                For i As Integer = 0 To 255
                    If (lbl.Equals(lblMap(i))) AndAlso Me.SelectedChars.Contains(CByte(i)) Then
                        Me.SelectedChars.Remove(CByte(i))
                    End If
                Next
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' Right click only clears the colour and leaves SelectedChars as it was.
            lbl.BackColor = Drawing.SystemColors.Window
        End If
    End Sub

    Private Sub lblMap_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Raised on every move without updating SelectedCharCode, so listeners see the value set
        ' on enter.
        RaiseEvent MouseCharMove()
    End Sub

    Private Sub lblMap_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        ' The search starts at 32, so double clicks on codes 0 to 31 raise nothing.
        For i As Integer = 32 To 255
            If Me.lblMap(i).Equals(lbl) Then
                Me.MouseChar = CByte(i)
                RaiseEvent MouseCharDoubleClick()
                Exit For
            End If
        Next
    End Sub

    Private Sub CharMap_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Me.SelectedCharCode = -1
        ' SelectedCharChanged is raised here only, when the pointer leaves the whole control.
        RaiseEvent SelectedCharChanged()
    End Sub

    Public Sub SetText(ByVal i As Integer, ByVal txt As String)
        ' i must be 0 to 255, and Load must have run first.
        Me.lblMap(i).Text = txt
    End Sub
End Class
