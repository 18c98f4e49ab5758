Public Class StartTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    <Fact>
    Public Sub SignedInStartOpensTheCommandLineFileInTheEditorWithItsExamples()
        Dim sketch As String = Path.GetFullPath("start.gplm")
        File.WriteAllText(sketch, "void setup() {}" & vbLf & "void loop() {}" & vbLf)
        Dim editor As Form1 = StartEditor(sketch)
        Run(Sub()
                Assert.False(Forms.startup.Visible)
                Assert.Equal("void setup() {}" & vbLf & "void loop() {}" & vbLf, editor.FastColoredTextBox1.Text)
                Assert.Equal("File: start.gplm", editor.ToolStripStatusLabel1.Text)
                Dim examples = editor.tsExamples.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text)
                Assert.Equal({"Blink", "HelloSerial"}, examples.OrderBy(Function(n) n))
            End Sub)
    End Sub
End Class
