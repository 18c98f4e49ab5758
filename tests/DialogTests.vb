''' <summary>
''' Each test drives one dialog from the editor's menu. It queues a handler in Answers that works
''' the dialog's controls and records what it sees, and queues with Answer the results for the
''' dialogs that open after it. It then clicks the menu item inside Run and checks the recorded
''' values, the messages collected in Said and the editor's state, reading the editor inside Read or
''' Run. xUnit makes a new instance for each test and disposes it afterwards, so Reset runs both
''' before and after every test.
''' </summary>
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
        Settings.defaultFont = New Font(FontFamily.GenericSansSerif, 12)
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "void loop() {" & vbLf & "}")
        Dim loaded As Boolean() = Nothing
        Dim fontText As String = Nothing
        Dim cancelledFontText As String = Nothing
        Answers.Enqueue(Sub(f)
                            Dim p As preferences = f
                            loaded = {p.chkDocView.Checked, p.chkIntellisense.Checked, p.chkCodeFolding.Checked, p.chkCheckUpdates.Checked}
                            p.chkDocView.Checked = False
                            p.chkIntellisense.Checked = True
                            p.chkCodeFolding.Checked = False
                            p.btnSelectFont.PerformClick()
                            cancelledFontText = p.txtFont.Text
                            ' Lets the dialog answerer see the font dialog closed before it opens again.
                            Thread.Sleep(200)
                            Application.DoEvents()
                            p.btnSelectFont.PerformClick()
                            fontText = p.txtFont.Text
                            p.btnDone.PerformClick()
                        End Sub)
        ' The dialogs the handler opens take these answers in order. Cancel goes to the first font
        ' dialog, so txtFont keeps the loaded font, as checked below. OK goes to the second font
        ' dialog, and OK to the message that Done shows.
        Answer(DialogResult.Cancel)
        Answer(DialogResult.OK)
        Answer(DialogResult.OK)
        Run(Sub() editor.tsPreferences.PerformClick())
        ' Intellisense reads False because showDropDown was set to False before the editor
        ' started.
        Assert.Equal({True, False, True, False}, loaded)
        Assert.Equal(New Font(FontFamily.GenericSansSerif, 12).Name & " 12pt", cancelledFontText)
        Assert.Equal({"Settings saved. Please restart TorneRex IDE for all settings to apply."}, Said)
        Run(Sub()
                ' Reload reads back what was stored, so these checks show that Done saved the
                ' choices and did not only keep them in memory.
                Settings.Reload()
                Assert.Equal({False, True, False}, {Settings.showDocView, Settings.showDropDown, Settings.showCodeFolding})
                Assert.Equal(Settings.defaultFont.Name & " " & Settings.defaultFont.SizeInPoints & "pt", fontText)
                Assert.Equal(Settings.defaultFont, editor.FastColoredTextBox1.Font)
                Assert.True(editor.AutocompleteMenu1.Enabled)
                Assert.Empty(Field(editor.FastColoredTextBox1, "foldStarts"))
                Assert.Equal(editor.Width - 16, editor.FastColoredTextBox1.Width)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesEveryMatchInTheShownEditorAndNeedsSomethingToFind()
        Dim sketch As String = Path.GetFullPath("replace.gplm")
        File.WriteAllText(sketch, "int a; int b;")
        Dim editor As Form1 = StartEditor()
        AnswerFile(sketch)
        Run(Sub() editor.tsOpen.PerformClick())
        ' Opening a file shows it in a new Form1, so the rest of the test works on that editor.
        WaitFor(Function() UI.Editor IsNot Nothing AndAlso UI.Editor IsNot editor)
        editor = UI.Editor
        Dim unchanged As String = Nothing
        Answers.Enqueue(Sub(f)
                            Dim r As findAndReplace = f
                            r.txtReplace.Text = "long"
                            ' txtFind is still empty here, so this click only shows the message.
                            ' The text stays "int a; int b;" and fileSaved stays True, giving the
                            ' "int a; int b;True" checked below.
                            r.btnReplaceAll.PerformClick()
                            unchanged = editor.FastColoredTextBox1.Text & Field(editor, "fileSaved")
                            r.txtFind.Text = "int"
                            r.btnReplaceAll.PerformClick()
                        End Sub)
        Answer(DialogResult.OK)
        Run(Sub() editor.ReplaceToolStripMenuItem.PerformClick())
        Assert.Equal({"Please enter the text to find."}, Said)
        Assert.Equal("int a; int b;True", unchanged)
        Assert.Equal("long a; long b;", Read(Function() editor.FastColoredTextBox1.Text))
        ' The replacement goes through the editor's Text, which raises TextChanged and so clears
        ' fileSaved.
        Assert.False(Read(Function() Field(editor, "fileSaved")))
    End Sub

    <Fact>
    Public Sub AboutShowsTheBuildAndOKClosesIt()
        Dim editor As Form1 = StartEditor()
        Dim version As String = Nothing
        Answers.Enqueue(Sub(f)
                            version = CType(f, about).lblVersion.Text
                            CType(f, about).btnOK.PerformClick()
                        End Sub)
        Run(Sub() editor.tsAboutTorneRex.PerformClick())
        ' ToString(2) keeps only the major and minor parts, so the label shows "1.0" followed by
        ' the build field.
        Assert.Equal("Version 1.0  (build " & Forms.about.build & ")", version)
        Assert.False(Read(Function() Forms.about.Visible))
    End Sub
End Class
