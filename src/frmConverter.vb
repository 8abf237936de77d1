''' <summary>
''' Form with no members of its own.
''' </summary>
Public Class frmConverter

End Class
