Public Class EditorTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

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
        Run(Sub() editor.Activate())
        Run(Sub() editor.FastColoredTextBox1.Focus())
        Type("x = 1(")
        WaitFor(Function() editor.FastColoredTextBox1.Text.EndsWith("1()"))
        Run(Sub()
                Dim box As RichTextBox = editor.FastColoredTextBox1
                Assert.Equal("Ln: 3    Col: 7", editor.ToolStripStatusLabel3.Text)
                Assert.Equal("Lines: 3", editor.ToolStripStatusLabel2.Text)
                Assert.Equal(Color.Green.ToArgb(), ColorAt(box, 8).ToArgb())
                Assert.Equal(Color.DarkOrange.ToArgb(), ColorAt(box, 17).ToArgb())
                Assert.True(box.SelectionFont.Bold)
                Assert.Equal(Color.Blue.ToArgb(), ColorAt(box, 27).ToArgb())
            End Sub)
    End Sub
End Class
