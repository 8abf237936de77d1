''' <summary>
''' A Windows code page offered in frmMain's list; the list shows its name.
''' </summary>
Public Class clsCodePage

    Public ID As Integer
    Private _name As String

    Public Sub New(ByVal id As Integer, ByVal name As String)
        Me.ID = id
        _name = name
    End Sub

    Public Overrides Function ToString() As String
        Return _name
    End Function

End Class
