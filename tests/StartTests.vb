''' <summary>
''' Covers starting the program: a signed-in start with a file on the command line, the sign-in
''' window, the Help items that open web pages, and a first start that registers the file type.
''' Since URLs cannot be handed to a browser here, those tests compare the text of the message boxes
''' that report each failure, each answered by an OK queued before its click.
''' </summary>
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
        ' Written in the current directory, the program's folder, and passed as a full path as a
        ' command line would give it.
        Dim sketch As String = Path.GetFullPath("start.gplm")
        File.WriteAllText(sketch, "void setup() {}" & vbLf & "void loop() {}" & vbLf)
        Dim editor As Form1 = StartEditor(sketch)
        Run(Sub()
                ' A signed-in start with a file hides the sign-in window and opens the file
                ' straight in the editor.
                Assert.False(Forms.startup.Visible)
                Assert.Equal("void setup() {}" & vbLf & "void loop() {}" & vbLf, editor.FastColoredTextBox1.Text)
                Assert.Equal("File: start.gplm", editor.tsFileLabel.Text)
                Dim examples = editor.tsExamples.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text)
                ' Sorted before comparing, since the menu order is not checked.
                Assert.Equal({"Blink", "HelloSerial"}, examples.OrderBy(Function(n) n))
            End Sub)
    End Sub

    ' Mono here cannot hand an address to a browser (Process.Start of a URL fails), so these
    ' take the programs' failure path.
    <Fact>
    Public Sub SignInWaitsForThePortalAndSignUpOpensTheRegisterPage()
        ' Signed out, so the sign-in window waits for the user instead of opening the editor.
        Settings.userSignedIn = False
        Answer(DialogResult.OK)
        Answer(DialogResult.OK)
        Run(Sub()
                Forms.startup.Show()
                Forms.startup.btnSignIn.PerformClick()
                ' Or is false only when both the username box and Sign Up are disabled while
                ' signing in.
                Assert.False(Forms.startup.txtUsername.Enabled Or Forms.startup.btnSignUp.Enabled)
            End Sub)
        Run(Sub()
                ' Re-enabled by hand because signing in disabled it.
                Forms.startup.btnSignUp.Enabled = True
                Forms.startup.btnSignUp.PerformClick()
            End Sub)
        Assert.Equal({"Please wait, you are being logged in. This may take a minute.", "Failed to open http://www.portal.example/register"}, Said)
    End Sub

    <Fact>
    Public Sub CancelClosesTheSignInWindow()
        Settings.userSignedIn = False
        Run(Sub()
                Forms.startup.Show()
                Forms.startup.btnCancel.PerformClick()
                Assert.Empty(Application.OpenForms)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpItemsHandTheVendorPagesToTheBrowserOrSaySo()
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                ' All four clicks run in one Run: each message box runs its own loop on the UI
                ' thread, where Tick answers it with the OK queued just before.
                For Each item In {editor.tsGettingStarted, editor.tsFAQ, editor.tsGPCommunity, editor.tsGetTorneRex}
                    Answer(DialogResult.OK)
                    item.PerformClick()
                Next
            End Sub)
        Assert.Equal({"getting-started/", "faqs/", "community/", "product/tornerex-standard/"}.Select(Function(p) "Failed to open http://vendor.example/" & p), Said)
    End Sub

    <Fact>
    Public Sub AFirstStartRegistersGplmFilesAndCheckForUpdatesAsksTheVendor()
        ' Reset marks the file type as registered; clearing it makes this a first start.
        Settings.isFileAssociated = False
        Dim editor As Form1 = StartEditor()
        Run(Sub()
                Assert.True(Settings.isFileAssociated)
                Assert.Equal("Status: TorneRex IDE successfully installed. Have fun!", editor.tsStatusLabel.Text)
                Assert.Equal("TorneRex", Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".gplm").GetValue(""))
                Dim command As String = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("TorneRex\shell\open\command").GetValue("")
                ' The open command quotes the program path and %l, the file being opened.
                Assert.Equal("""" & Application.StartupPath & "\TorneRex IDE.exe"" ""%l"" ", command)
                editor.tsCheckUpdates.PerformClick()
                ' userCheckUpdate is a private field; the click sets it, with automatic checks off
                ' since Reset.
                Assert.True(Field(editor, "userCheckUpdate"))
            End Sub)
    End Sub
End Class
