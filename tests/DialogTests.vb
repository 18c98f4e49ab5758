Public Class DialogTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    <Fact>
    Public Sub PreferencesLoadEachSettingAndDoneSavesAndAppliesThem()
        Settings.showDropDown = False
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "void loop() {" & vbLf & "}")
        Dim loaded As Boolean() = Nothing
        Dim fontText As String = Nothing
        Answers.Enqueue(Sub(f)
                            Dim p As preferences = f
                            loaded = {p.chkDocView.Checked, p.chkIntellisense.Checked, p.chkCodeFolding.Checked, p.chkCheckUpdates.Checked}
                            p.chkDocView.Checked = False
                            p.chkIntellisense.Checked = True
                            p.chkCodeFolding.Checked = False
                            p.Button1.PerformClick()
                            fontText = p.txtFont.Text
                            p.Button2.PerformClick()
                        End Sub)
        Answer(DialogResult.OK)
        Answer(DialogResult.OK)
        Run(Sub() editor.tsPreferences.PerformClick())
        Assert.Equal({True, False, True, False}, loaded)
        Assert.Equal({"Settings saved. Please restart TorneRex IDE for all settings to apply."}, Said)
        Run(Sub()
                Settings.Reload()
                Assert.Equal({False, True, False}, {Settings.showDocView, Settings.showDropDown, Settings.showCodeFolding})
                Assert.Equal(Settings.defaultFont.Name & " " & Settings.defaultFont.SizeInPoints & "pt", fontText)
                Assert.Equal(Settings.defaultFont, editor.FastColoredTextBox1.Font)
                Assert.True(editor.AutocompleteMenu1.Enabled)
                Assert.Empty(Field(editor.FastColoredTextBox1, "foldStarts"))
                Assert.Equal(editor.Width - 16, editor.FastColoredTextBox1.Width)
            End Sub)
    End Sub
End Class
