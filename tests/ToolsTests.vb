' The board is a pseudo-terminal that socat makes at /dev/ttyUSB0; what reaches it lands in board.hex.
Public Class ToolsTests
    Implements IDisposable

    ''' <summary>
    ''' The socat process standing in for the board, killed in Dispose.
    ''' </summary>
    Private ReadOnly board As Process
    ''' <summary>
    ''' What is written to the board's port is appended to this file in the program's folder.
    ''' </summary>
    Private ReadOnly received As String = Path.GetFullPath("board.hex")

    Public Sub New()
        Reset()
        ' Removed first so a test sees only what it sent itself; socat's creat option makes it
        ' again.
        File.Delete(received)
        ' -u copies one way, from the pseudo-terminal into the file; ignoreeof keeps socat reading
        ' when a writer closes the port.
        board = Process.Start("socat", "-u pty,raw,echo=0,link=/dev/ttyUSB0,ignoreeof OPEN:" & received & ",creat")
        ' Ports must not be listed before socat has made the link.
        WaitFor(Function() File.Exists("/dev/ttyUSB0"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' kill sends its default signal to socat by id, and both processes are waited on so the
        ' next test can make the link again.
        Process.Start("kill", board.Id.ToString()).WaitForExit()
        board.WaitForExit()
        ' Upload tests move the current directory; it goes back before Reset so the next test
        ' starts in the program's folder.
        Environment.CurrentDirectory = Application.StartupPath
        Reset()
    End Sub

    ''' <summary>
    ''' Clicks the /dev/ttyUSB0 item under Serial Port and returns the item collection for further
    ''' checks.
    ''' </summary>
    Private Shared Function ChoosePort(ByVal editor As Form1) As ToolStripItemCollection
        Dim ports As ToolStripItemCollection = Read(Function() editor.SerialPortToolStripMenuItem.DropDownItems)
        Run(Sub() ports.Cast(Of ToolStripItem)().First(Function(i) i.Text = "/dev/ttyUSB0").PerformClick())
        Return ports
    End Function

    <Fact>
    Public Sub SerialPortListsThePortsAndOneThatCannotOpenIsStillChosen()
        Dim editor As Form1 = StartEditor()
        Dim ports As ToolStripItemCollection = ChoosePort(editor)
        ' The menu must list exactly the ports SerialPort.GetPortNames reports, in any order.
        Assert.Equal(IO.Ports.SerialPort.GetPortNames().OrderBy(Function(p) p), ports.Cast(Of ToolStripItem)().Select(Function(i) i.Text).OrderBy(Function(p) p))
        Run(Sub()
                Assert.Equal("Status: /dev/ttyUSB0 failed to connect", editor.tsStatusLabel.Text)
                ' A port that fails to open is still kept in the settings.
                Assert.Equal("/dev/ttyUSB0", Settings.COMport)
            End Sub)
    End Sub

    <Fact>
    Public Sub SerialMonitorNeedsAPortAndPollsNothingWhenItCannotOpen()
        Dim editor As Form1 = StartEditor()
        Answer(DialogResult.OK)
        Run(Sub() editor.tsSerialMonitor.PerformClick())
        Assert.Equal({"Please plug in TorneRex and select a port in Tools -> Serial Port"}, Said)
        Run(Sub()
                ' No device is behind /dev/ttyUSB9, so opening it fails.
                Settings.COMport = "/dev/ttyUSB9"
                editor.tbtnSerialMonitor.PerformClick()
                Assert.Equal("Status: /dev/ttyUSB9 failed to connect", editor.tsStatusLabel.Text)
                ' serialMonitor stays disabled after the failed open, so nothing polls the port.
                Assert.False(editor.serialMonitor.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub UploadBuildsTheSketchAndSendsItsHexToTheBoard()
        Dim editor As Form1 = StartEditor()
        ChoosePort(editor)
        ' Started from another folder, as an opened .gplm file may start it.
        Environment.CurrentDirectory = Path.GetTempPath()
        Run(Sub() editor.UploadToTorneRexToolStripMenuItem.PerformClick())
        ' Building and uploading may take up to 120 seconds; Status: Ready marks the end.
        WaitFor(Function() editor.tsStatusLabel.Text = "Status: Ready", 120)
        Environment.CurrentDirectory = Application.StartupPath
        Run(Sub()
                Assert.Equal(100, editor.tsProgressBar.Value)
                ' Checked relative to the program's folder: the sketch written for the build is
                ' gone afterwards.
                Assert.False(File.Exists("arduino/tornerex/tornerex.ino"))
            End Sub)
        ' The upload has reached the board once the received bytes end with the line :00000001FF
        ' and CR LF.
        WaitFor(Function() File.ReadAllText(received).EndsWith(":00000001FF" & vbCrLf))
        Run(Sub() editor.ClearLogToolStripMenuItem.PerformClick())
        Assert.Equal("", Read(Function() editor.txtConsoleOut.Text))
    End Sub

    <Fact>
    Public Sub UploadOfAFaultySketchGoesWrongAndWithoutAPortStartsNothing()
        Dim editor As Form1 = StartEditor()
        Answer(DialogResult.OK)
        ' Without a chosen port Upload only shows the message, and startCompile stays disabled.
        Run(Sub() editor.tbtnUpload.PerformClick())
        Assert.Equal({"Please plug in TorneRex and select a port in Tools -> Serial Port"}, Said)
        Assert.False(Read(Function() editor.startCompile.Enabled))
        ChoosePort(editor)
        Run(Sub()
                ' nothing is not valid code, so the build fails.
                editor.FastColoredTextBox1.Text = "void setup() { nothing }" & vbLf & "void loop() {}"
                editor.tbtnUpload.PerformClick()
            End Sub)
        WaitFor(Function() editor.tsStatusLabel.Text = "Status: Something's wrong...", 120)
        ' A failed build sends nothing: the received file is still empty.
        Assert.Equal("", File.ReadAllText(received))
    End Sub

    <Fact>
    Public Sub RestoreDownloadsTheFirmwareDecodesAndUploadsIt()
        ' Three folders up from the program's folder is taken as the repository root.
        Dim repository As String = Path.GetFullPath("../../..")
        ' Starts a stub web server from the repository under mono, given port 18473 and its
        ' content folder; output is redirected so the test can wait on it.
        Dim vendor As Process = Process.Start(New ProcessStartInfo("mono", repository & "/stubs/vendor/bin/Debug/net48/vendor.exe 18473 " & repository & "/stubs/vendor/www") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' The first line it writes is taken as the sign that it is listening.
            vendor.StandardOutput.ReadLine()
            ' Points this process's http_proxy at the stub, so the program's firmware download is
            ' expected to reach it.
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:18473")
            Dim editor As Form1 = StartEditor()
            ChoosePort(editor)
            Run(Sub() editor.RestoreOfficialFirmwareToolStripMenuItem.PerformClick())
            WaitFor(Function() editor.tsStatusLabel.Text = "Status: Ready", 120)
            ' The decoded firmware sketch appears in RichTextBox1.
            Assert.Contains("Serial.println(""Hello, I am TorneRex!"");", Read(Function() editor.RichTextBox1.Text))
            WaitFor(Function() File.ReadAllText(received).EndsWith(":00000001FF" & vbCrLf))
        Finally
            ' Killed in Finally so the stub does not outlive a failing test.
            vendor.Kill()
        End Try
    End Sub
End Class
