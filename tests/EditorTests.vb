''' <summary>
''' Drives the editor window as a user would and checks what it shows: colouring, bracket closing,
''' the status bar, suggestions, folding, the Edit menu, Find and printing. Each test starts an
''' editor through the UI module, changes the text inside Run so it happens on the UI thread, types
''' real keys with Type, and polls with WaitFor until the editor has reacted. Dialogs are answered
''' by queuing answers before the click that opens them. The constructor and Dispose both call
''' Reset, so a test begins and ends with no open forms and default settings.
''' </summary>
Public Class EditorTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' Resets again so a failing test leaves no forms or settings behind for the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ''' <summary>
    ''' Reads a character's colour by selecting it, so it also moves the selection there; the Bold
    ''' check after the orange character relies on that.
    ''' </summary>
    Private Shared Function ColorAt(ByVal box As RichTextBox, ByVal index As Integer) As Color
        box.Select(index, 1)
        Return box.SelectionColor
    End Function

    <Fact>
    Public Sub TypingColoursTheSketchClosesBracketsAndMovesTheStatusBar()
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                editor.FastColoredTextBox1.Text = "// note int" & vbLf & "void blink" & vbLf
                editor.FastColoredTextBox1.Select(editor.FastColoredTextBox1.TextLength, 0)
            End Sub)
        ' Typed keys reach the focused control of the active window, so the editor is activated
        ' and the text box focused first.
        Run(Sub() editor.Activate())
        Run(Sub() editor.FastColoredTextBox1.Focus())
        Type("x = 1(")
        ' Typing the opening bracket adds its closing one, so the text ends in 1() while the caret
        ' sits between them.
        WaitFor(Function() editor.FastColoredTextBox1.Text.EndsWith("1()"))
        Run(Sub()
                Dim box As RichTextBox = editor.FastColoredTextBox1
                Assert.Equal("Ln: 3    Col: 7", editor.tsPositionLabel.Text)
                Assert.Equal("Lines: 3", editor.tsLinesLabel.Text)
                ' Index 8 is the i of int inside the comment: it keeps the comment's green rather
                ' than taking a keyword colour.
                Assert.Equal(Color.Green.ToArgb(), ColorAt(box, 8).ToArgb())
                Assert.Equal(Color.DarkOrange.ToArgb(), ColorAt(box, 17).ToArgb())
                Assert.True(box.SelectionFont.Bold)
                Assert.Equal(Color.Blue.ToArgb(), ColorAt(box, 27).ToArgb())
                ' Puts the caret at 29, between the ( at 28 and the ) added for it, so the next )
                ' typed must step over it.
                box.Select(29, 0)
            End Sub)
        ' Closing brackets and quotes step over the ones closed already.
        Type(") {" & vbCr & "Serial.print(\""hi\"");" & vbCr & "}")
        ' The backslashes keep the quote marks inside Type's quoted xdotool argument, so plain
        ' quotes are typed; each typed closer then replaces the one already added instead of
        ' doubling it.
        WaitFor(Function() editor.FastColoredTextBox1.Text.EndsWith(";" & vbLf & "}"))
        ' vbCr in the typed keys is Enter, which appears as a line feed in Text.
        Assert.Equal("// note int" & vbLf & "void blink" & vbLf & "x = 1() {" & vbLf & "Serial.print(""hi"");" & vbLf & "}", Read(Function() editor.FastColoredTextBox1.Text))
    End Sub

    <Fact>
    Public Sub SuggestionsDropDownWhileTypingAndADotTakesOneUnlessTurnedOff()
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                editor.FastColoredTextBox1.Text = ""
                editor.Activate()
                editor.FastColoredTextBox1.Focus()
            End Sub)
        Type("digi")
        ' Four typed letters are enough for the suggestion menu to drop down.
        WaitFor(Function() editor.AutocompleteMenu1.Visible)
        Type(".")
        ' The dot takes the first suggestion, digitalRead, and is then inserted after it.
        WaitFor(Function() editor.FastColoredTextBox1.Text = "digitalRead.")
        Run(Sub() editor.AutocompleteMenu1.Enabled = False)
        Type(" digi")
        ' A fixed wait is used because the check is that the menu never appears, which WaitFor
        ' cannot poll for.
        Threading.Thread.Sleep(500)
        Assert.False(Read(Function() editor.AutocompleteMenu1.Visible))
    End Sub

    <Fact>
    Public Sub FoldingMarkersFollowTheBracesOfTheText()
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                editor.FastColoredTextBox1.Text = "void loop() {" & vbLf & "  x();" & vbLf & "}"
                Assert.Equal({0}, Field(editor.FastColoredTextBox1, "foldStarts"))
                Assert.Equal({2}, Field(editor.FastColoredTextBox1, "foldEnds"))
            End Sub)
    End Sub

    <Fact>
    Public Sub EditMenuUndoesRedoesCutsPastesAndWrapsWords()
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                editor.FastColoredTextBox1.Text = ""
                editor.Activate()
                editor.FastColoredTextBox1.Focus()
            End Sub)
        Type("int a;")
        WaitFor(Function() editor.FastColoredTextBox1.Text = "int a;")
        Run(Sub()
                Dim box As RichTextBox = editor.FastColoredTextBox1
                ' One Undo takes back only the last typed character, the semicolon.
                editor.tsUndo.PerformClick()
                Assert.Equal("int a", box.Text)
                editor.tbtnRedo.PerformClick()
                Assert.Equal("int a;", box.Text)
                Dim before As String = "alpha beta gamma" & vbLf & "second"
                box.Text = before
                ' Selects the first line with its line feed, 16 characters plus one.
                box.Select(0, 17)
                editor.tsCut.PerformClick()
                Assert.Equal("second", box.Text)
                editor.tsUndo.PerformClick()
                Assert.Equal(before, box.Text)
                ' The cut line is pasted at the start, where the caret is after the Undo.
                editor.tbtnPaste.PerformClick()
                Assert.Equal("alpha beta gamma" & vbLf & before, box.Text)
                ' Menu and toolbar versions of Undo and Redo are used in turn, so both must work
                ' on the same history.
                editor.tbtnUndo.PerformClick()
                Assert.Equal(before, box.Text)
                editor.tsRedo.PerformClick()
                Assert.Equal("alpha beta gamma" & vbLf & before, box.Text)
                box.Text = "alpha beta gamma"
                ' Selects beta with its following space, indexes 6 to 10.
                box.Select(6, 5)
                editor.tsDelete.PerformClick()
                Assert.Equal("alpha gamma", box.Text)
                ' With no selection Delete removes the character after the caret, the g at index
                ' 6.
                box.Select(6, 0)
                editor.tsDelete.PerformClick()
                Assert.Equal("alpha amma", box.Text)
                editor.tsSelectAll.PerformClick()
                editor.tsDelete.PerformClick()
                Assert.Equal("", box.Text)
                editor.tsWordWrap.PerformClick()
                ' And evaluates both sides, so the menu item must turn on wrapping in the text box
                ' and in the saved setting.
                Assert.True(box.WordWrap And Settings.wordWrap)
            End Sub)
    End Sub

    <Fact>
    Public Sub FindSelectsTheNextMatchWrappingRoundAndSaysWhenThereIsNone()
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                editor.FastColoredTextBox1.Text = "led; led;"
                ' With the caret at 5 the first match found is the second led; the next search has
                ' to wrap round to the first.
                editor.FastColoredTextBox1.Select(5, 0)
                editor.Activate()
                editor.tsFind.PerformClick()
            End Sub)
        WaitFor(Function() Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Text = "Find"))
        ' The click returned without waiting for the Find window, so it is not modal; it is looked
        ' up among open forms and its controls are driven directly.
        Dim find As Form = Read(Function() Application.OpenForms.Cast(Of Form)().First(Function(f) f.Text = "Find"))
        ' One Find Next per start value; LED matching led shows the search ignores case, and each
        ' result is checked as start and a length of 3.
        For Each start As Integer In {5, 0}
            Run(Sub()
                    find.Controls("findText").Text = "LED"
                    CType(find.Controls("findNext"), Button).PerformClick()
                    Assert.Equal({start, 3}, {editor.FastColoredTextBox1.SelectionStart, editor.FastColoredTextBox1.SelectionLength})
                End Sub)
        Next
        ' The not-found notice is a message box; this OK answers it and Said records its text.
        Answer(DialogResult.OK)
        Run(Sub()
                find.Controls("findText").Text = "pin"
                CType(find.Controls("findNext"), Button).PerformClick()
            End Sub)
        Assert.Equal({"""pin"" was not found."}, Said)
    End Sub

    <Fact>
    Public Sub PrintPutsTheTextOnAsManyPagesAsItNeedsEachWithTheHeader()
        Dim editor As Form1 = StartEditor()
        Dim preview As New Printing.PreviewPrintController
        ' The print dialog is the modal form whose private owner field holds the PrintDialog;
        ' swapping in a preview controller renders the pages as images instead of printing them,
        ' then OK is given.
        Answers.Enqueue(Sub(f)
                            Dim dialog As PrintDialog = Field(f, "owner")
                            dialog.Document.PrintController = preview
                            f.DialogResult = DialogResult.OK
                        End Sub)
        Run(Sub()
                ' 120 comment lines are more than one page holds, so printing must go on to a
                ' second page, which the next assertion counts.
                editor.FastColoredTextBox1.Text = String.Join(vbLf, Enumerable.Range(1, 120).Select(Function(i) "// line " & i))
                editor.tsPrint.PerformClick()
            End Sub)
        ' Each page: the header on the top margin (row 100), a blank line, then the text.
        Dim pages = preview.GetPreviewPageInfo()
        Assert.Equal(2, pages.Length)
        For Each page In pages
            Dim image As New Bitmap(page.Image)
            ' A band of rows has ink when any pixel in it is darker than half brightness.
            Dim ink = Function(rows As IEnumerable(Of Integer)) rows.Any(Function(y) Enumerable.Range(0, image.Width).Any(Function(x) image.GetPixel(x, y).GetBrightness() < 0.5))
            ' The same three bands are checked on each page image, so the header must be repeated
            ' on the second page.
            Assert.Equal({True, False, True}, {ink(Enumerable.Range(100, 12)), ink(Enumerable.Range(114, 16)), ink(Enumerable.Range(130, 12))})
        Next
    End Sub
End Class
