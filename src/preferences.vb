''' <summary>
''' Loads the persisted settings into the form's controls, and each checkbox handler writes its new
''' state straight back into My.Settings, as the font button does for the chosen font. The Done
''' button saves everything, applies font, autocomplete and folding choices to the main form's
''' editor, resizes it for the doc view, then closes the form. Closing any other way leaves edited
''' values in memory but never calls Save here.
''' </summary>
Public Class preferences
    Private Sub btnSelectFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFont.Click
        ' Cancelling the dialog leaves both the setting and the text box untouched.
        If FontDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            My.Settings.defaultFont = FontDialog1.Font
            ' Shown as name, space, size and "pt", so a 10-point font named Arial reads "Arial
            ' 10pt".
            txtFont.Text = FontDialog1.Font.Name & " " & FontDialog1.Font.SizeInPoints & "pt"
        Catch ex As Exception
            MsgBox("Font selection failed")
        End Try
    End Sub

    Private Sub preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFont.Text = My.Settings.defaultFont.Name & " " & My.Settings.defaultFont.SizeInPoints & "pt"
        ' Setting Checked can fire the CheckedChanged handlers, which write back the same value,
        ' so loading changes no setting.
        chkDocView.Checked = My.Settings.showDocView
        chkIntellisense.Checked = My.Settings.showDropDown
        chkCodeFolding.Checked = My.Settings.showCodeFolding
        chkCheckUpdates.Checked = My.Settings.checkForUpdates

    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        ' Saving comes first, so a failure while applying to the editor still keeps the saved
        ' values.
        My.Settings.Save()
        MsgBox("Settings saved. Please restart TorneRex IDE for all settings to apply.")
        Try
            Form1.FastColoredTextBox1.Font = My.Settings.defaultFont
            Form1.AutocompleteMenu1.Font = My.Settings.defaultFont
            Form1.AutocompleteMenu1.Enabled = My.Settings.showDropDown
            ' Markers are only cleared when folding is off; nothing here restores them when it is
            ' turned back on.
            If My.Settings.showCodeFolding = False Then
                Form1.FastColoredTextBox1.Range.ClearFoldingMarkers()
            End If
            If My.Settings.showDocView = False Then
                ' With Form1 800 wide the editor gets 784, or 674 with the doc view, which leaves
                ' 110 pixels for it.
                Form1.FastColoredTextBox1.Width = Form1.Width - 16
            Else
                Form1.FastColoredTextBox1.Width = Form1.Width - 16 - 110
            End If
        Catch ex As Exception
            MsgBox("Failed to load preferences")
        End Try
        Me.Close()
    End Sub

    Private Sub chkDocView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDocView.CheckedChanged
        My.Settings.showDocView = chkDocView.Checked
    End Sub

    Private Sub chkIntellisense_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntellisense.CheckedChanged
        My.Settings.showDropDown = chkIntellisense.Checked

    End Sub

    Private Sub chkCodeFolding_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCodeFolding.CheckedChanged
        My.Settings.showCodeFolding = chkCodeFolding.Checked
    End Sub

    Private Sub chkCheckUpdates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckUpdates.CheckedChanged
        My.Settings.checkForUpdates = chkCheckUpdates.Checked
    End Sub
End Class
