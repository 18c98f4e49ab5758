''' <summary>
''' Checks the editor's file commands: New, Open, a dropped file, Save, Save As, recent files,
''' examples, Sign Out and Exit. Sketches are written into a scratch folder under the temp path,
''' which the constructor empties and recreates. Dialogs take their answers in the order they open,
''' AnswerFile typing a path into a file dialog and Answer choosing a button. Opening a file or
''' starting afresh replaces the editor with a new Form1, so tests wait for it with FreshEditor and
''' carry on with the new instance.
''' </summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' Shared by the tests of this class; remade by the constructor and deleted during the save
    ''' failure test.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "tornerex-files")

    Public Sub New()
        Reset()
        ' Delete with True removes the contents too, so files from an earlier test cannot leak
        ' into this one.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>
    ''' Writes text as a sketch in the folder and returns its full path, ready for AnswerFile.
    ''' </summary>
    Private Function Sketch(ByVal name As String, ByVal text As String) As String
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    ''' <summary>
    ''' Editor is the last visible Form1, so this waits until it is an instance other than old and
    ''' times out if the action kept the same window.
    ''' </summary>
    Private Shared Function FreshEditor(ByVal old As Form1) As Form1
        WaitFor(Function() Editor IsNot Nothing AndAlso Editor IsNot old)
        Return Editor
    End Function

    <Fact>
    Public Sub NewAsksToSaveChangesCancelKeepsTheEditorNoGivesAFreshOne()
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "changed")
        ' The unsaved-changes prompt takes Cancel, so New leaves this same editor in place.
        Answer(DialogResult.Cancel)
        Run(Sub() editor.tsNew.PerformClick())
        ' Untitled.gplm is the name shown for text never saved.
        Assert.Equal({"Do you want to save changes to Untitled.gplm?"}, Said)
        Assert.Same(editor, Editor)
        ' Closing the window after that ends the program.
        Answer(DialogResult.No)
        Run(Sub() editor.Close())
        ' Checked on the UI thread after Close, when no form is left, the sign-in window included.
        Run(Sub() Assert.Empty(Application.OpenForms))
        ' An Open cancelled at the prompt leaves no file for the next New.
        editor = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "changed")
        ' The file dialog opens first and picks first.gplm; the save prompt for the changed text
        ' comes next and gets Cancel.
        AnswerFile(Sketch("first.gplm", "// first"))
        Answer(DialogResult.Cancel)
        Run(Sub() editor.tsOpen.PerformClick())
        Answer(DialogResult.No)
        ' No answers the save prompt; the fresh editor holds the starting template, not
        ' first.gplm.
        Run(Sub() editor.tbtnNew.PerformClick())
        Dim fresh As Form1 = FreshEditor(editor)
        Assert.StartsWith("void setup() {", Read(Function() fresh.FastColoredTextBox1.Text))
    End Sub

    <Fact>
    Public Sub OpenAndADroppedFileComeUpInAFreshEditor()
        Dim first As String = Sketch("first.gplm", "// first")
        Dim dropped As String = Sketch("dropped.gplm", "// dropped")
        Dim editor As Form1 = StartEditor()
        AnswerFile(first)
        Run(Sub() editor.tsOpen.PerformClick())
        editor = FreshEditor(editor)
        Assert.Equal("// first", Read(Function() editor.FastColoredTextBox1.Text))
        Assert.Equal("File: first.gplm", Read(Function() editor.tsFileLabel.Text))
        ' A file drop carries an array of paths under the FileDrop format.
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {dropped}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' OnDragDrop is protected on Control, so it is called by reflection to raise the drop on
        ' the text box.
        Run(Sub() GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor.FastColoredTextBox1, {drop}))
        ' No answer is queued, so a save prompt here would get the default Cancel and FreshEditor
        ' would time out; unchanged text must open the drop without asking.
        editor = FreshEditor(editor)
        Assert.Equal("// dropped", Read(Function() editor.FastColoredTextBox1.Text))
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheTextAndSaveSaysWhenItFails()
        Dim target As String = Path.Combine(folder, "saved.gplm")
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "void setup() {}" & vbLf & "// end")
        AnswerFile(target)
        Run(Sub() editor.tsSaveAs.PerformClick())
        Assert.Equal("void setup() {}" & vbLf & "// end", IO.File.ReadAllText(target))
        Run(Sub()
                Assert.Equal("Status: File saved.gplm saved", editor.tsStatusLabel.Text)
                ' The saved path goes to the front of the recent files list.
                Assert.Equal(target, Settings.recentFiles(0))
            End Sub)
        Directory.Delete(folder, True)
        ' No answer is queued: the failure message box gets the default Cancel, and Said still
        ' records its text.
        Run(Sub() editor.tsSave.PerformClick())
        Assert.Equal({"Failed to save file. Please check directory and permissions."}, Said)
    End Sub

    <Fact>
    Public Sub RecentFilesListTheLastSavedNewestFirstReopenAndClear()
        Dim editor As Form1 = StartEditor()
        For Each name As String In {"a.gplm", "b.gplm", "c.gplm"}
            AnswerFile(Path.Combine(folder, name))
            ' Each Save As writes the editor's starting text under a new name; only the recent
            ' list matters here.
            Run(Sub() editor.tsSaveAs.PerformClick())
        Next
        ' Reload reads settings back from their store, so the list checked below must have been
        ' saved there, not only kept in memory.
        Run(Sub() Settings.Reload())
        Run(Sub() editor.tsNew.PerformClick())
        editor = FreshEditor(editor)
        Dim items As ToolStripItemCollection = Read(Function() editor.tsRecentFiles.DropDownItems)
        ' Newest first with the Clear item last; Path.GetFileName trims the full paths shown in
        ' the menu.
        Assert.Equal({"c.gplm", "b.gplm", "a.gplm", "Clear recent files"}, items.Cast(Of ToolStripItem)().Select(Function(i) Path.GetFileName(i.Text)))
        ' Item 1 is b.gplm, which reopens in a fresh editor.
        Run(Sub() items(1).PerformClick())
        editor = FreshEditor(editor)
        Assert.Equal("File: b.gplm", Read(Function() editor.tsFileLabel.Text))
        Answer(DialogResult.OK)
        ' Item 3 is Clear recent files.
        Run(Sub() editor.tsRecentFiles.DropDownItems(3).PerformClick())
        Assert.Equal({"Recent files cleared!"}, Said)
        ' Adding the two counts checks in one read that menu and settings are both empty.
        Assert.Equal(0, Read(Function() editor.tsRecentFiles.DropDownItems.Count + Settings.recentFiles.Count))
    End Sub

    <Fact>
    Public Sub AnExampleOpensAndSavingOverItGoesToSaveAs()
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.tsExamples.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Blink").PerformClick())
        editor = FreshEditor(editor)
        ' The example is read relative to the current directory, which Start set to the program's
        ' folder.
        Assert.Equal(IO.File.ReadAllText("examples/Blink.gplm"), Read(Function() editor.FastColoredTextBox1.Text))
        ' Save on an example shows a message, which takes this OK, then a Save As dialog, which
        ' takes myblink.gplm.
        Answer(DialogResult.OK)
        AnswerFile(Path.Combine(folder, "myblink.gplm"))
        Run(Sub() editor.tsSave.PerformClick())
        Assert.Equal({"You should not overwrite an example. Please save in another directory."}, Said)
        Assert.True(IO.File.Exists(Path.Combine(folder, "myblink.gplm")))
    End Sub

    <Fact>
    Public Sub SignOutReturnsToTheSignInWindowSignedOut()
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "changed")
        ' Cancel at the save prompt stops Sign Out.
        Answer(DialogResult.Cancel)
        Run(Sub() editor.tsSignOut.PerformClick())
        ' Closing the window after a cancelled Sign Out ends the program, still signed in.
        Answer(DialogResult.No)
        Run(Sub() editor.Close())
        Run(Sub() Assert.Empty(Application.OpenForms))
        Assert.True(Settings.userSignedIn)
        editor = StartEditor()
        ' With unchanged text Sign Out asks nothing; the editor is disposed and the sign-in window
        ' shown again.
        Run(Sub() editor.tsSignOut.PerformClick())
        Run(Sub()
                Assert.True(editor.IsDisposed)
                Assert.True(Forms.startup.Visible)
                Assert.False(Settings.userSignedIn)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveYesSavesThenTheProgramEnds()
        Dim target As String = Path.Combine(folder, "exit.gplm")
        Dim editor As Form1 = StartEditor()
        Run(Sub() editor.FastColoredTextBox1.Text = "// unsaved")
        ' Yes, then Cancel in the Save As dialog, keeps the editor.
        Answer(DialogResult.Yes)
        ' The first Yes agrees to save; Cancel in the Save As dialog then stops Exit too.
        Answer(DialogResult.Cancel)
        Run(Sub() editor.tsExit.PerformClick())
        Assert.Same(editor, Editor)
        Answer(DialogResult.Yes)
        AnswerFile(target)
        ' This time Save As gets a path, so the text is written and the program closes its
        ' windows.
        Run(Sub() editor.tsExit.PerformClick())
        Assert.Equal("// unsaved", IO.File.ReadAllText(target))
        Run(Sub()
                Assert.True(editor.IsDisposed)
                Assert.Empty(Application.OpenForms)
            End Sub)
    End Sub
End Class
