''' <summary>
''' Shows generated source in three tabs (C, mikroBasic, mikroPascal), each with its own text box.
''' Copy and Save work only on the text of the tab that is selected when clicked, and Save also
''' picks that language's file filter.
''' </summary>
Public Class frmCode

    Private Sub frmCode_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.Resources.cpFontCreator
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        ' If no tab or an unlisted tab is selected, nothing is copied.
        If TabControl1.SelectedTab.Equals(tabC) Then
            Clipboard.SetText(txtC.Text)
        ElseIf TabControl1.SelectedTab.Equals(tabB) Then
            Clipboard.SetText(txtB.Text)
        ElseIf TabControl1.SelectedTab.Equals(tabP) Then
            Clipboard.SetText(txtP.Text)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim resFile As New SaveFileDialog
        Dim dataText As String = ""
        ' The filter and the text are chosen together so the offered extension matches the
        ' language being saved.
        If TabControl1.SelectedTab.Equals(tabC) Then
            'C File
            resFile.Filter = "Source file (*.c)|*.c"
            dataText = txtC.Text
        ElseIf TabControl1.SelectedTab.Equals(tabB) Then
            'Basic module
            resFile.Filter = "mikroBasic module (*.mbas)|*.mbas"
            dataText = txtB.Text
        ElseIf TabControl1.SelectedTab.Equals(tabP) Then
            'Pascal unit
            resFile.Filter = "mikroPascal Unit (*.mpas)|*.mpas"
            dataText = txtP.Text
        End If
        resFile.ShowDialog()
        ' Cancelling leaves FileName empty, so this length check skips writing; the dialog's
        ' result value itself is not checked.
        If resFile.FileName.Length > 0 Then
            Try
                ' StreamWriter replaces any existing file, and Using disposes it even when writing
                ' throws.
                Using fs As New IO.StreamWriter(resFile.FileName)
                    fs.Write(dataText)
                    fs.Flush()
                    fs.Close()
                End Using
                MsgBox("File saved!", MsgBoxStyle.Information, "Success")
            Catch ex As Exception
                MsgBox("Error saving file! Error description: " & ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

End Class
