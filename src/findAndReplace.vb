Public Class findAndReplace
    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        If txtFind.Text = "" Then
            MsgBox("Please enter the text to find.")
            Exit Sub
        End If
        ' Through the editor's Text, so its TextChanged restyles the text and marks the file unsaved.
        Form1.FastColoredTextBox1.Text = Form1.FastColoredTextBox1.Text.Replace(txtFind.Text, txtReplace.Text)
        Me.Close()
    End Sub
End Class
