Imports System.Reflection

' The windows of one test must not meet those of another: Application.OpenForms is shared.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests use to reach into Mono's dialogs and to act as a user's mouse or keys.
''' </summary>
Public Module modTestHelpers

    ''' <summary>
    ''' The FolderBrowserDialog, SaveFileDialog or FontDialog behind one of Mono's dialog windows.
    ''' </summary>
    Public Function DialogOf(Of T As CommonDialog)(ByVal f As Form) As T
        Return TryCast(Field(f, "owner"), T)
    End Function

    Public Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Public Function Find(Of T As Control)(ByVal root As Control, Optional ByVal text As String = Nothing) As T
        For Each c As Control In root.Controls
            If TypeOf c Is T AndAlso (text Is Nothing OrElse c.Text = text) Then Return DirectCast(c, T)
            Dim inner As T = Find(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Calls a control's protected On... method, as a user's mouse or key would.
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ' The red level of every pixel, row by row (the glyphs are grey, so red is the level).
    Public Function Pixels(ByVal img As Image) As List(Of Integer)
        Dim bmp As New Bitmap(img), all As New List(Of Integer)
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                all.Add(bmp.GetPixel(x, y).R)
            Next
        Next
        Return all
    End Function

End Module
