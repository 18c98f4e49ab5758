Imports System.IO.Ports
Imports FastColoredTextBoxNS
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Main window of a code editor. A FastColoredTextBox edits C-like source; the code highlights it
''' on every change, saves it to disk, and uploads it to a board over a serial port by running a
''' compile-and-upload process whose output streams into the console box. Open, new file, recent
''' files, examples and drag-drop never load into this window. Instead they store the path in
''' My.Settings.openFile, set closeReason to 3 and close it. FormClosing then shows a fresh Form1,
''' and that form's Load reads the setting. Every change to txtConsoleOut re-scans its whole text to
''' drive the progress bar. The chosen port lives in My.Settings.COMport, where "COM0" means no port
''' is selected, and upload, firmware restore and the serial monitor all share it.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Signature used by Async_Data_Received to pass one output line to the UI thread through
    ''' Invoke.
    ''' </summary>
    Private Delegate Sub InvokeWithString(ByVal text As String)

    ''' <summary>
    ''' The editor's line and char indexes are zero-based, so a caret at line index 0, char 4 shows
    ''' "Ln: 1    Col: 5". The line comes from Selection.FromLine and the column from
    ''' Selection.Start.
    ''' </summary>
    Private Sub updateStatusStrip()
        Dim line As String
        Dim col As String
        line = FastColoredTextBox1.Selection.FromLine + 1
        col = FastColoredTextBox1.Selection.Start.iChar + 1
        tsPositionLabel.Text = "Ln: " & line & "    " & "Col: " & col
        tsLinesLabel.Text = "Lines: " & FastColoredTextBox1.LinesCount
    End Sub

    ''' <summary>
    ''' Only the first dropped file is used, and it goes through openFilename, which replaces the
    ''' editor rather than loading in place. The text box has the same pair of handlers, so a drop
    ''' over either control works.
    ''' </summary>
    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)
        If files.Length >= 1 Then
            openFilename(files(0))
        End If
    End Sub

    ''' <summary>
    ''' Setting the Copy effect is what lets DragDrop fire for file drops; any other data keeps the
    ''' default no-drop effect.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Value 3, which the list below does not name, closes only this editor and shows a new Form1,
    ''' which opens My.Settings.openFile if it is set.
    ''' </summary>
    Public closeReason As Integer = 0
    '0 = exit
    '1 = sign out
    '2 = restart

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' For a plain exit, closeReason becomes 2 before the startup form is closed, so if this
        ' handler runs again it takes the no-prompt branch. Refusing at the save prompt cancels
        ' the close.
        If closeReason = 0 Then
            If fileSavedPrompt() = 1 Then
                closeReason = 2
                startup.Close()
            Else
                e.Cancel = True
            End If
        ElseIf closeReason = 1 Then
            ' Sign out clears the stored signed-in flag and shows the startup form again. If the
            ' user refuses at the prompt, closeReason goes back to 0, so a later close is treated
            ' as a normal exit.
            If fileSavedPrompt() = 1 Then
                My.Settings.userSignedIn = False
                My.Settings.Save()
                startup.Show()
            Else
                e.Cancel = True
                closeReason = 0
            End If
        ElseIf closeReason = 2 Then
            startup.Close()
        ElseIf closeReason = 3 Then
            ' The new Form1 is shown through startup.BeginInvoke, so it runs after this close has
            ' finished.
            If fileSavedPrompt() = 1 Then
                ' Once this editor is gone, Form1 (the default instance that preferences and
                ' findAndReplace edit) is the fresh one.
                startup.BeginInvoke(New MethodInvoker(Sub() My.Forms.Form1.Show()))
            Else
                ' Cancelling also drops the pending path, so a later Form1 load won't open it.
                e.Cancel = True
                closeReason = 0
                My.Settings.openFile = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' fileSaved turns false on any text change and true after a successful save or open, or after
    ''' a "No" answer. An empty selFilepath means the text has never been saved, which sends
    ''' saveFile to Save As.
    ''' </summary>
    Private fileSaved As Boolean = True
    Private selFilename As String = "Untitled.gplm"
    Private selFilepath As String = ""

    ''' <summary>
    ''' Returns 1 when the caller may discard the text and 0 to stop. Yes returns 1 only if
    ''' fileSaved became true, so a cancelled Save As dialog or a failed write still stops the
    ''' close. No marks the text saved without writing it. Cancel gives 0.
    ''' </summary>
    Private Function fileSavedPrompt() As Integer
        If fileSaved Then
            Return 1
        End If
        Dim response As Integer = MsgBox("Do you want to save changes to " & selFilename & "?", vbYesNoCancel)
        If response = vbYes Then
            saveFile()
            If Not fileSaved Then Return 0
            Return 1
        ElseIf response = vbNo Then
            fileSaved = True
            Return 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Writes UTF-8 without a byte-order mark. Paths under the application folder, which includes
    ''' the examples folder that loadExamples lists, are sent to Save As instead. On an exception
    ''' fileSaved stays false.
    ''' </summary>
    Private Sub saveFile()
        If selFilepath = "" Then
            saveFileAs()
            Exit Sub
        End If
        If selFilepath.StartsWith(Application.StartupPath) Then
            MsgBox("You should not overwrite an example. Please save in another directory.")
            saveFileAs()
            Exit Sub
        End If
        Try
            FastColoredTextBox1.SaveToFile(selFilepath, New System.Text.UTF8Encoding(False))
            fileSaved = True
            showStatus("File " & selFilename & " saved")
            addFileIfUnique()
        Catch
            MsgBox("Failed to save file. Please check directory and permissions.", vbCritical)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' An empty FileName means the dialog was cancelled, and nothing changes. On success the file
    ''' label and the recent-files list are updated; selFilepath is assigned before the write.
    ''' </summary>
    Private Sub saveFileAs()
        Dim saveDialog As New SaveFileDialog
        saveDialog.Filter = "TorneRex File|*.gplm|All Files|*.*"
        saveDialog.ShowDialog()
        Dim filepath As String = saveDialog.FileName
        If filepath <> "" Then
            Try
                selFilepath = filepath
                FastColoredTextBox1.SaveToFile(selFilepath, New System.Text.UTF8Encoding(False))
                fileSaved = True
                selFilename = System.IO.Path.GetFileName(selFilepath)
                tsFileLabel.Text = "File: " & selFilename
                showStatus("File " & selFilename & " saved")
                addFileIfUnique()
            Catch
                MsgBox("Failed to save file. Please check directory and permissions.", vbCritical)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' IntellisenseWorks switches off for the rest of the session the first time the period-key
    ''' handling throws. userCheckUpdate marks a check started from the menu, so only that kind of
    ''' check reports "latest version".
    ''' </summary>
    Private IntellisenseWorks As Boolean = True
    Private userCheckUpdate As Boolean = False

    ''' <summary>
    ''' Load runs in this order: preferences, then a file (startup.fileCommand takes priority over
    ''' My.Settings.openFile), then file association, the update check and the menus. A failed open
    ''' returns early, which skips everything after it for this load.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fileSaved = True
        loadPorts()
        tsWordWrap.Checked = My.Settings.wordWrap
        FastColoredTextBox1.WordWrap = My.Settings.wordWrap
        Try
            FastColoredTextBox1.Font = My.Settings.defaultFont
            AutocompleteMenu1.Font = My.Settings.defaultFont
            AutocompleteMenu1.Enabled = My.Settings.showDropDown
            If Not My.Settings.showDocView Then
                FastColoredTextBox1.Width = Me.Width - 16
            Else
                FastColoredTextBox1.Width = Me.Width - 16 - 110
            End If
        Catch
            MsgBox("Failed to load preferences")
        End Try
        ' Both sources are cleared after a successful open, so a later Form1 in the same session
        ' does not open them again.
        If FileIO.FileSystem.FileExists(startup.fileCommand) And startup.fileCommand <> "" Then
            Try
                FastColoredTextBox1.OpenFile(startup.fileCommand, System.Text.Encoding.UTF8)
                selFilepath = startup.fileCommand
                selFilename = System.IO.Path.GetFileName(selFilepath)
                fileSaved = True
                tsFileLabel.Text = "File: " & selFilename
                showStatus("File " & selFilename & " opened")
                startup.fileCommand = ""
                addFileIfUnique()
            Catch ex As Exception
                MsgBox("Failed to open file. Please check directory and permissions.", vbCritical)
                Exit Sub
            End Try
        ElseIf My.Settings.openFile <> "" Then
            Try
                FastColoredTextBox1.OpenFile(My.Settings.openFile, System.Text.Encoding.UTF8)
                selFilepath = My.Settings.openFile
                selFilename = System.IO.Path.GetFileName(selFilepath)
                fileSaved = True
                My.Settings.openFile = ""
                My.Settings.Save()
                tsFileLabel.Text = "File: " & selFilename
                showStatus("File " & selFilename & " opened")
                addFileIfUnique()
            Catch
                MsgBox("Failed to open file. Please check directory and permissions.", vbCritical)
                Exit Sub
            End Try
        End If
        ' The association is retried on every load until it succeeds. Writing under the registry's
        ' classes root can fail without administrator rights; in that case the flag stays false.
        If Not My.Settings.isFileAssociated Then
            Try
                associateFile("TorneRex", ".gplm", Application.StartupPath & "\" & "TorneRexICON.ico", "TorneRex File", Application.StartupPath & "\" & "TorneRex IDE.exe")
                My.Settings.isFileAssociated = True
                My.Settings.Save()
                showStatus("TorneRex IDE successfully installed. Have fun!")
            Catch
                MsgBox("Please restart TorneRex IDE as an Admininstrator to finish library installation.")
                showStatus("Library installation pending. Please restart TorneRex IDE as an Administrator.")
            End Try
        End If
        ' The check runs asynchronously: the result arrives in WebBrowser1_DocumentCompleted.
        If My.Settings.checkForUpdates Then
            Dim versionUrl As String = "http://vendor.example/firmware/gpide/version.txt"
            WebBrowser1.Navigate(versionUrl)
        End If
        loadRecentFiles()
        loadExamples()
    End Sub

    ''' <summary>
    ''' Writes to HKEY_CLASSES_ROOT. The extension's default value names mainKey; mainKey holds the
    ''' description; shell\open\command runs the quoted appPath with the opened file as a quoted %l
    ''' argument; and DefaultIcon holds iconPath as an expandable string. CreateSubKey also opens
    ''' existing keys, so repeat calls overwrite the values.
    ''' </summary>
    Sub associateFile(ByVal mainKey As String, ByVal ext As String, ByVal iconPath As String, ByVal fileDescription As String, ByVal appPath As String)

        My.Computer.Registry.ClassesRoot.CreateSubKey(ext).SetValue("", mainKey, RegistryValueKind.String)

        My.Computer.Registry.ClassesRoot.CreateSubKey(mainKey).SetValue("", fileDescription, RegistryValueKind.String)

        My.Computer.Registry.ClassesRoot.CreateSubKey(mainKey & "\shell\open\command").SetValue("", ControlChars.Quote & appPath & ControlChars.Quote & " " & ControlChars.Quote & "%l" & ControlChars.Quote & " ", RegistryValueKind.String)

        My.Computer.Registry.ClassesRoot.CreateSubKey(mainKey & "\DefaultIcon").SetValue("", iconPath, RegistryValueKind.ExpandString)

    End Sub

    ''' <summary>
    ''' Each status also lands in the console, and that console change re-runs getProgress through
    ''' txtConsoleOut_TextChanged. statReset starts here, and its Tick only stops it again.
    ''' </summary>
    Private Sub showStatus(ByVal msg As String)
        tsStatusLabel.Text = "Status: " & msg
        txtConsoleOut.Text = txtConsoleOut.Text & "Status: " & msg & vbNewLine
        statReset.Start()
    End Sub

    ''' <summary>
    ''' Unlike showStatus, this puts the line break before the message.
    ''' </summary>
    Private Sub addLineConsole(ByVal msg As String)
        txtConsoleOut.Text = txtConsoleOut.Text & vbNewLine & msg
    End Sub

    ''' <summary>
    ''' Shows at most the last five entries, newest first, because addFileIfUnique appends new paths
    ''' at the end. With 7 entries, startPos is 2 and i runs from 6 down to 2; empty entries are
    ''' skipped. The Clear item appears only when the list has entries.
    ''' </summary>
    Private Sub loadRecentFiles()
        tsRecentFiles.DropDownItems.Clear()
        If My.Settings.recentFiles.Count > 0 Then
            Dim startPos As Integer = 0
            If My.Settings.recentFiles.Count > 5 Then
                startPos = My.Settings.recentFiles.Count - 5
            End If
            For i As Integer = My.Settings.recentFiles.Count - 1 To startPos Step -1
                If Not My.Settings.recentFiles(i) = "" Then
                    Dim menuItem As New ToolStripMenuItem(My.Settings.recentFiles(i))
                    tsRecentFiles.DropDownItems.Add(menuItem)
                    menuItem.Name = "rFile" & i.ToString
                    AddHandler menuItem.Click, AddressOf rFile_Click
                End If
            Next
            Dim clearItem As New ToolStripMenuItem("Clear recent files")
            tsRecentFiles.DropDownItems.Add(clearItem)
            clearItem.Name = "rFileClear"
            AddHandler clearItem.Click, AddressOf rFileClear_Click
        End If
    End Sub

    ''' <summary>
    ''' Clearing the drop-down also removes this Clear item; loadRecentFiles rebuilds the menu on
    ''' the next Form1 load.
    ''' </summary>
    Private Sub rFileClear_Click(sender As System.Object, e As System.EventArgs)
        tsRecentFiles.DropDownItems.Clear()
        My.Settings.recentFiles.Clear()
        My.Settings.Save()
        MsgBox("Recent files cleared!")
    End Sub

    ''' <summary>
    ''' The item's text is the full path. As with every open path here, the path is stored and this
    ''' editor closes with reason 3, so FormClosing can offer to save first. A missing file is
    ''' ignored.
    ''' </summary>
    Private Sub rFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim filepath As String = CType(sender, ToolStripMenuItem).Text
        If filepath <> "" And FileIO.FileSystem.FileExists(filepath) Then
            Try
                closeReason = 3
                My.Settings.openFile = filepath
                My.Settings.Save()
                Me.Close()
            Catch
                MsgBox("Failed to open file. Please try another directory.", vbCritical)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends only when the path is not already listed (exact string match) and does not lie under
    ''' the application folder, so examples never enter the list.
    ''' </summary>
    Private Sub addFileIfUnique()
        Dim isListed As Boolean = False
        For Each currFile As String In My.Settings.recentFiles
            If currFile = selFilepath Then
                isListed = True
            End If
        Next
        If selFilepath.StartsWith(Application.StartupPath) Then
            isListed = True
        End If
        If Not isListed Then
            My.Settings.recentFiles.Add(selFilepath)
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Adds one item per file in the examples folder, labelled without its extension. The full path
    ''' goes in Tag because eFile_Click needs it and the label alone doesn't carry it.
    ''' </summary>
    Private Sub loadExamples()
        tsExamples.DropDownItems.Clear()
        For Each item As String In My.Computer.FileSystem.GetFiles(Application.StartupPath & "/examples/")
            Dim filename As String = System.IO.Path.GetFileNameWithoutExtension(item)
            Dim menuItem As New ToolStripMenuItem(filename)
            tsExamples.DropDownItems.Add(menuItem)
            menuItem.Name = "eFile" & filename
            menuItem.Tag = item
            AddHandler menuItem.Click, AddressOf eFile_Click
        Next
    End Sub

    ''' <summary>
    ''' Same reopen path as rFile_Click, but it reads the path from Tag.
    ''' </summary>
    Private Sub eFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim filepath As String = CType(sender, ToolStripMenuItem).Tag
        If filepath <> "" And FileIO.FileSystem.FileExists(filepath) Then
            Try
                closeReason = 3
                My.Settings.openFile = filepath
                My.Settings.Save()
                Me.Close()
            Catch
                MsgBox("Failed to open file. Please try running as Administrator.", vbCritical)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the port menu. When the last character of a reported name is not a digit, that
    ''' character is dropped: "COM3x" becomes "COM3", while "COM12" stays as it is. The cleaned name
    ''' is both the label and the item's Name, which cport_Click opens. With no ports, a disabled
    ''' placeholder is shown.
    ''' </summary>
    Private Sub loadPorts()
        SerialPortToolStripMenuItem.DropDownItems.Clear()
        Dim loadedPort As Integer = 0
        For Each foundPort As String In My.Computer.Ports.SerialPortNames
            Dim portName As String = foundPort.Substring(foundPort.Length - 1)
            If Not IsNumeric(portName) Then
                portName = foundPort.Substring(0, foundPort.Length - 1)
            Else
                portName = foundPort
            End If
            Dim menuItem As New ToolStripMenuItem(portName)
            SerialPortToolStripMenuItem.DropDownItems.Add(menuItem)
            menuItem.Name = portName
            AddHandler menuItem.Click, AddressOf cport_Click
            loadedPort = 1
        Next
        If loadedPort = 0 Then
            Dim noitem As New ToolStripMenuItem("No Ports Available")
            SerialPortToolStripMenuItem.DropDownItems.Add(noitem)
            noitem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A checked item is unchecked and the port closed. Otherwise any open port is closed first,
    ''' because SerialPort rejects a PortName change while open, and the item's Name becomes both
    ''' the port and the saved COMport before opening.
    ''' </summary>
    Private Sub cport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CType(sender, ToolStripMenuItem).Checked = True Then
            CType(sender, ToolStripMenuItem).Checked = False
            Try
                SerialPort1.Close()
                showStatus(My.Settings.COMport & " disconnected")
            Catch
                showStatus(My.Settings.COMport & " failed to disconnect")
            End Try
        Else
            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If
            SerialPort1.PortName = CType(sender, ToolStripMenuItem).Name
            My.Settings.COMport = CType(sender, ToolStripMenuItem).Name
            My.Settings.Save()
            CType(sender, ToolStripMenuItem).Checked = True
            Try
                SerialPort1.Open()
                showStatus(My.Settings.COMport & " connected")
            Catch
                showStatus(My.Settings.COMport & " failed to connect")
            End Try
        End If
    End Sub

    Private Sub FastColoredTextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FastColoredTextBox1.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)
        If files.Length >= 1 Then
            openFilename(files(0))
        End If
    End Sub

    Private Sub FastColoredTextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FastColoredTextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' While the autocomplete list is open, a period queues Backspace, Enter and a period through
    ''' SendKeys; these are processed after this handler returns.
    ''' </summary>
    Private Sub FastColoredTextBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FastColoredTextBox1.KeyDown
        If IntellisenseWorks Then
            Try
                If e.KeyCode = Keys.OemPeriod And AutocompleteMenu1.Visible Then
                    SendKeys.Send("{BS}")
                    SendKeys.Send("{ENTER}")
                    SendKeys.Send(".")
                End If
            Catch ex As Exception
                IntellisenseWorks = False
            End Try
        End If
    End Sub

    Private Sub FastColoredTextBox1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FastColoredTextBox1.SelectionChanged
        updateStatusStrip()
    End Sub

    ''' <summary>
    ''' The header stamps the current local time in the culture's default format.
    ''' </summary>
    Private Sub tsPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPrint.Click
        Dim printDocSettings As New PrintDialogSettings
        printDocSettings.Header = "TorneRex IDE  |  Printed " & Now.ToString
        FastColoredTextBox1.Print(printDocSettings)
    End Sub

    Private Sub tsExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExit.Click
        ' Reason 0 makes FormClosing prompt to save and then close the startup form.
        closeReason = 0
        Me.Close()
    End Sub

    Private Sub tsWordWrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsWordWrap.Click
        FastColoredTextBox1.WordWrap = tsWordWrap.Checked
        ' Saved at once so the next Form1 load restores it.
        My.Settings.wordWrap = tsWordWrap.Checked
        My.Settings.Save()
    End Sub

    Private Sub tsSignOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSignOut.Click
        closeReason = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every edit marks the file unsaved and restyles only e.ChangedRange, not the whole document;
    ''' the Comments style is cleared and reapplied there.
    ''' </summary>
    Private Sub FastColoredTextBox1_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles FastColoredTextBox1.TextChanged
        fileSaved = False
        If My.Settings.showCodeFolding Then
            e.ChangedRange.ClearFoldingMarkers()
            e.ChangedRange.SetFoldingMarkers("{", "}")
        End If
        e.ChangedRange.ClearStyle(Comments)
        e.ChangedRange.SetStyle(Comments, "//.*$", RegexOptions.Multiline)
        e.ChangedRange.SetStyle(Comments, "(/\*.*?\*/)|(/\*.*)", RegexOptions.Singleline)
        e.ChangedRange.SetStyle(Comments, "(/\*.*?\*/)|(.*\*/)", RegexOptions.Singleline Or RegexOptions.RightToLeft)
        ' FastColoredTextBox styles only the group named "range", so in "void setup" only "setup"
        ' turns bold.
        e.ChangedRange.SetStyle(Classes, "\b(void)\s+(?<range>[\w_]+?)\b")
        e.ChangedRange.SetStyle(Primary, "\b(#define|#include|abs|analogRead|analogReference|analogWrite|array|attachInterrupt|available|begin|boolean|break|byte|case|char|const|constrain|continue|delay|delayMicroseconds|detachInterrupt|digitalRead|digitalWrite|do|double|else|end|false|find|findUntil|float|flush|for|goto|HIGH|if|INPUT|INPUT_PULLUP|int|interrupts|isAlpha|isAlphaNumeric|isAscii|isControl|isDigit|isGraph|isHexadecimalDigit|isLowerCase|isPrintable|isPunct|isSpace|isUpperCase|isWhitespace|long|LOW|map|max|micros|millis|min|noInterrupts|OUTPUT|parseFloat|parseInt|peek|pinMode|pow|print|println|random|randomSeed|read|readBytes|readBytesUntil|readString|readStringUntil|return|Serial|setTimeout|short|sqrt|static|String|switch|true|unsigned char|unsigned int|unsigned long|void|volatile|while|word)\b")
        e.ChangedRange.SetStyle(Values, "\b(HIGH|LOW|true|false)\b")
        ' The lookahead requires an even number of double quotes (escapes allowed) after the
        ' digits, so numbers inside strings are skipped. In x = 5; s = "a1"; the 5 has two quotes
        ' ahead and matches, while the 1 has one and does not.
        e.ChangedRange.SetStyle(Values, "[-+.]?\b\d+(?=([^""\\]*(\\.|""([^""\\]*\\.)*[^""\\]*""))*[^""]*$)")
        e.ChangedRange.SetStyle(Strings, """[^""]*""")
    End Sub

    Private Sub statReset_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statReset.Tick
        statReset.Stop()
    End Sub

    ''' <summary>
    ''' Rebuilding creates fresh unchecked items, so the list is refreshed only while no port is
    ''' open, which keeps the check on the connected port.
    ''' </summary>
    Private Sub SerialPortToolStripMenuItem_MouseEnter(sender As Object, e As System.EventArgs) Handles SerialPortToolStripMenuItem.MouseEnter
        If Not SerialPort1.IsOpen Then
            loadPorts()
        End If
    End Sub

    Private Sub ClearLogToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClearLogToolStripMenuItem.Click
        txtConsoleOut.Clear()
    End Sub

    Private Sub tsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsNew.Click
        ' Reason 3 without setting openFile, so the next Form1 starts as Untitled.
        closeReason = 3
        Me.Close()
    End Sub

    Private Sub tsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.Click
        saveFile()
    End Sub

    Private Sub tsSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSaveAs.Click
        saveFileAs()
    End Sub

    Private Sub tsOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsOpen.Click
        Dim openDialog As New OpenFileDialog
        openDialog.Filter = "TorneRex File|*.gplm|All Files|*.*"
        openDialog.ShowDialog()
        Dim filepath As String = openDialog.FileName
        ' A cancelled dialog leaves FileName empty, so nothing happens.
        If filepath <> "" And FileIO.FileSystem.FileExists(filepath) Then
            Try
                closeReason = 3
                My.Settings.openFile = filepath
                My.Settings.Save()
                Me.Close()
            Catch
                MsgBox("Failed to open file. Please try another directory.", vbCritical)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shared by both drag-drop handlers; it uses the same stored-path-and-close route as the menu
    ''' opens.
    ''' </summary>
    Private Sub openFilename(ByVal filepath As String)
        If filepath <> "" And FileIO.FileSystem.FileExists(filepath) Then
            Try
                closeReason = 3
                My.Settings.openFile = filepath
                My.Settings.Save()
                Me.Close()
            Catch
                MsgBox("Failed to open file. Please try another directory.", vbCritical)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the console so getProgress, which scans all of it, sees no markers from an earlier
    ''' run. Encoding.ASCII writes any non-ASCII character as "?". The process itself starts on the
    ''' next startCompile tick, after this handler returns.
    ''' </summary>
    Private Sub UploadToTorneRexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadToTorneRexToolStripMenuItem.Click
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
        If My.Settings.COMport <> "COM0" Then
            Try
                txtConsoleOut.Clear()
                FastColoredTextBox1.SaveToFile(Application.StartupPath & "/arduino/tornerex/tornerex.ino", System.Text.Encoding.ASCII)
                showStatus("Please wait...")
                tsProgressBar.Visible = True
                startCompile.Start()
            Catch
                showStatus("Failed to upload to TorneRex")
            End Try
        Else
            MsgBox("Please plug in TorneRex and select a port in Tools -> Serial Port")
        End If
    End Sub

    ''' <summary>
    ''' The download runs asynchronously and continues in client_DownloadCompleted. Only exceptions
    ''' raised while starting it are caught here; download failures arrive in e.Error.
    ''' </summary>
    Private Sub RestoreOfficialFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreOfficialFirmwareToolStripMenuItem.Click
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
        If My.Settings.COMport <> "COM0" Then
            showStatus("Downloading Firmware...")
            Try
                Dim Web As New System.Net.WebClient()
                AddHandler Web.DownloadFileCompleted, AddressOf client_DownloadCompleted
                Web.DownloadFileAsync(New Uri("http://vendor.example/firmware/gpwrist/gpwrist.gplm"), Application.StartupPath & "/arduino/backup/backup.gplm")
            Catch
                showStatus("Failed to download firmware")
            End Try
        Else
            MsgBox("Please plug in TorneRex and select a port in Tools -> Serial Port")
        End If
    End Sub

    Private Sub client_DownloadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If e.Error IsNot Nothing Then
            showStatus("Failed to download firmware")
            Exit Sub
        End If
        restoreFirmware()
    End Sub

    ''' <summary>
    ''' The downloaded text goes through SimpleCrypt, is written to the same sketch path as a normal
    ''' upload, and follows the same compile route.
    ''' </summary>
    Private Sub restoreFirmware()
        Try
            txtConsoleOut.Clear()
            RichTextBox1.LoadFile(Application.StartupPath & "/arduino/backup/backup.gplm", RichTextBoxStreamType.PlainText)
            RichTextBox1.Text = SimpleCrypt(RichTextBox1.Text)
            RichTextBox1.SaveFile(Application.StartupPath & "/arduino/tornerex/tornerex.ino", RichTextBoxStreamType.PlainText)
            showStatus("Restoring...")
            tsProgressBar.Visible = True
            startCompile.Start()
        Catch ex As Exception
            showStatus("Failed to upload to TorneRex")
        End Try
    End Sub

    Private Sub CMD_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Text here is the form's own caption.
        txtConsoleOut.AppendText(Text & "All done!!!")

        ' The ScrollToCaret() method will make sure that
        ' we can see our text after we add it to the Textbox.
        txtConsoleOut.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Replaced on every launch by startCompile_Tick.
    ''' </summary>
    Dim psi As ProcessStartInfo
    Dim cmd As Process

    ''' <summary>
    ''' Output events arrive on worker threads, so each line goes to the UI thread through Invoke,
    ''' which waits until it is appended and so keeps the lines in order. At end of stream e.Data is
    ''' Nothing, which appends only a line break.
    ''' </summary>
    Private Sub Async_Data_Received(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        Invoke(New InvokeWithString(AddressOf Sync_Output), e.Data)
    End Sub

    Private Sub Sync_Output(ByVal text As String)
        txtConsoleOut.AppendText(text & Environment.NewLine)
        txtConsoleOut.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Tests the markers in order, so a later match overrides an earlier one and the furthest stage
    ''' seen wins. "error" (case-sensitive) or "programmer is not responding" anywhere resets the
    ''' result to 0. Text holding "avr-ar rcs" and "avr-objcopy -O ihex" but nothing later gives 70.
    ''' Once a done or error marker is present, every further console change repeats that branch.
    ''' </summary>
    Private Function getProgress(ByVal verbose As String)
        Dim progress As Integer = 0
        If verbose.Contains("avr-g++ -c -g -Os -w") Then
            progress = 20
            tsStatusLabel.Text = "Status: Compiling..."
        End If
        If verbose.Contains("avr-ar rcs") Then
            progress = 50
        End If
        If verbose.Contains("avr-objcopy -O ihex") Then
            progress = 70
        End If
        If verbose.Contains("program storage space") Then
            progress = 90
            tsStatusLabel.Text = "Status: Uploading..."
        End If
        If verbose.Contains("avrdude done") Then
            progress = 100
            tsStatusLabel.Text = "Status: Ready"
            tsProgressBar.Visible = False
            clearCache()
        End If
        If verbose.Contains("error") Or verbose.Contains("programmer is not responding") Then
            progress = 0
            tsStatusLabel.Text = "Status: Something's wrong..."
            tsProgressBar.Visible = False
            clearCache()
        End If
        Return progress
    End Function
    ''' <summary>
    ''' Deleting a file that is already gone is ignored, which matters because getProgress can call
    ''' this many times.
    ''' </summary>
    Private Sub clearCache()
        Try
            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "/arduino/tornerex/tornerex.ino")
        Catch
        End Try
    End Sub
    Private Sub txtConsoleOut_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConsoleOut.TextChanged
        tsProgressBar.Value = getProgress(txtConsoleOut.Text)
    End Sub

    ''' <summary>
    ''' Works on one character code at a time: codes below 128 gain 128 and codes above 128 lose
    ''' 128, so "A" (65) becomes 193 and 193 becomes 65 again. Mid assignment replaces each
    ''' character in place.
    ''' </summary>
    Function SimpleCrypt(ByVal Text As String) As String

        Dim CODE As String
        For loopCount As Integer = 1 To Len(Text)
            If Asc(Mid(Text, loopCount, 1)) < 128 Then
                CODE = Asc(Mid(Text, loopCount, 1)) + 128
            ElseIf Asc(Mid(Text, loopCount, 1)) > 128 Then
                CODE = Asc(Mid(Text, loopCount, 1)) - 128
            End If
            Mid(Text, loopCount, 1) = Chr(CODE)
        Next
        SimpleCrypt = Text
    End Function

    ''' <summary>
    ''' Highlight styles applied by FastColoredTextBox1_TextChanged; they are created once and
    ''' reused on each edit.
    ''' </summary>
    Dim Comments As Style = New TextStyle(Brushes.Green, Brushes.Transparent, FontStyle.Regular)
    Dim Classes As Style = New TextStyle(Brushes.DarkOrange, Brushes.Transparent, FontStyle.Bold)
    Dim Primary As Style = New TextStyle(Brushes.DarkOrange, Brushes.Transparent, FontStyle.Regular)
    Dim Values As Style = New TextStyle(Brushes.Blue, Brushes.Transparent, FontStyle.Regular)
    Dim Strings As Style = New TextStyle(Brushes.Maroon, Brushes.Transparent, FontStyle.Regular)

    Private Sub ReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceToolStripMenuItem.Click
        findAndReplace.ShowDialog()
    End Sub

    Private Sub tbtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnNew.Click
        tsNew_Click(sender, e)
    End Sub

    Private Sub tbtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnOpen.Click
        tsOpen_Click(sender, e)
    End Sub

    Private Sub tbtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnSave.Click
        tsSave_Click(sender, e)
    End Sub

    Private Sub tsUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsUndo.Click
        FastColoredTextBox1.Undo()
    End Sub

    Private Sub tsRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRedo.Click
        FastColoredTextBox1.Redo()
    End Sub

    Private Sub tsCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCut.Click
        FastColoredTextBox1.Cut()
    End Sub

    Private Sub tsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCopy.Click
        FastColoredTextBox1.Copy()
    End Sub

    Private Sub tsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPaste.Click
        FastColoredTextBox1.Paste()
    End Sub

    Private Sub tsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsDelete.Click
        ' With nothing selected, one character after the caret is selected, so the menu's Delete
        ' acts like the Delete key.
        If FastColoredTextBox1.SelectionLength = 0 Then FastColoredTextBox1.SelectionLength = 1
        FastColoredTextBox1.SelectedText = ""
    End Sub

    Private Sub tsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSelectAll.Click
        FastColoredTextBox1.SelectAll()
    End Sub

    Private Sub tbtnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnCut.Click
        tsCut_Click(sender, e)
    End Sub

    Private Sub tbtnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnCopy.Click
        tsCopy_Click(sender, e)
    End Sub

    Private Sub tbtnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnPaste.Click
        tsPaste_Click(sender, e)
    End Sub

    Private Sub tbtnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnUndo.Click
        tsUndo_Click(sender, e)
    End Sub

    Private Sub tbtnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnRedo.Click
        tsRedo_Click(sender, e)
    End Sub

    Private Sub tbtnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnUpload.Click
        UploadToTorneRexToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the saved COMport if needed, then starts polling. If connecting fails, the method
    ''' returns before the timer starts.
    ''' </summary>
    Private Sub tsSerialMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSerialMonitor.Click
        If My.Settings.COMport = "COM0" Then
            MsgBox("Please plug in TorneRex and select a port in Tools -> Serial Port")
            Exit Sub
        End If
        If Not SerialPort1.IsOpen Then
            Try
                SerialPort1.PortName = My.Settings.COMport
                SerialPort1.Open()
                showStatus(My.Settings.COMport & " connected")
            Catch
                showStatus(My.Settings.COMport & " failed to connect")
                Exit Sub
            End Try
        End If
        serialMonitor.Start()
    End Sub

    ' Mono never raises SerialPort1.DataReceived, so the monitor polls the port.
    Friend WithEvents serialMonitor As New System.Windows.Forms.Timer With {.Interval = 100}

    ''' <summary>
    ''' Polls every 100 ms and stops once the port is closed by upload, restore or the port menu.
    ''' Incoming text goes into the console, so it also passes through getProgress.
    ''' </summary>
    Private Sub serialMonitor_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serialMonitor.Tick
        If Not SerialPort1.IsOpen Then
            serialMonitor.Stop()
        ElseIf SerialPort1.BytesToRead > 0 Then
            txtConsoleOut.AppendText(SerialPort1.ReadExisting())
        End If
    End Sub

    Private Sub tbtnSerialMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnSerialMonitor.Click
        tsSerialMonitor_Click(sender, e)
    End Sub

    ''' <summary>
    ''' One-shot: stops its own timer, then builds the command line. Any double quotes are removed
    ''' from COMport so it can be wrapped in quotes. The sketch path is relative, and with no
    ''' WorkingDirectory set it resolves against this process's current directory. Output is decoded
    ''' with the UI culture's OEM code page. BeginOutputReadLine and BeginErrorReadLine must come
    ''' after Start.
    ''' </summary>
    Private Sub startCompile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startCompile.Tick
        startCompile.Stop()
        psi = New ProcessStartInfo(Application.StartupPath & "/arduino/avr_compile.exe", "--board TorneRex:avr:gp8 --port " & ControlChars.Quote & My.Settings.COMport.Replace(ControlChars.Quote, "") & ControlChars.Quote & " --verbose --upload tornerex/tornerex.ino")
        Dim oem As Encoding = Encoding.GetEncoding(CultureInfo.CurrentUICulture.TextInfo.OEMCodePage)
        With psi
            .UseShellExecute = False
            .RedirectStandardError = True
            .RedirectStandardOutput = True
            .RedirectStandardInput = True
            .CreateNoWindow = True
            .StandardOutputEncoding = oem
            .StandardErrorEncoding = oem
        End With
        cmd = New Process
        With cmd
            .StartInfo = psi
            .EnableRaisingEvents = False
        End With

        AddHandler cmd.ErrorDataReceived, AddressOf Async_Data_Received

        AddHandler cmd.OutputDataReceived, AddressOf Async_Data_Received

        AddHandler cmd.Exited, AddressOf CMD_Exited

        cmd.Start()

        cmd.BeginOutputReadLine()
        cmd.BeginErrorReadLine()
    End Sub

    Private Sub tsPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPreferences.Click
        preferences.ShowDialog()
    End Sub

    Private Sub tsAboutTorneRex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsAboutTorneRex.Click
        about.ShowDialog()
    End Sub

    ''' <summary>
    ''' The page text is read as a build number, and anything non-numeric counts as 0. A larger
    ''' number than about.build offers to open the download page in the default browser. Otherwise
    ''' only a check started from the menu reports "latest version".
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim versionCode As Integer = 0
        If IsNumeric(WebBrowser1.Document.Body.InnerText) Then
            versionCode = WebBrowser1.Document.Body.InnerText
        End If
        If versionCode > about.build Then
            Dim upd As Integer = MsgBox("A newer version of TorneRex IDE is available. Would you like to get it?", vbYesNo)
            If upd = vbYes Then
                System.Diagnostics.Process.Start("http://vendor.example/developers/")
            End If
        ElseIf userCheckUpdate Then
            userCheckUpdate = False
            MsgBox("You have the latest version of TorneRex IDE.")
        End If
    End Sub

    Private Sub tsCheckUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCheckUpdates.Click
        ' The flag is set before navigating so that DocumentCompleted knows to report the result.
        userCheckUpdate = True
        Dim versionUrl As String = "http://vendor.example/firmware/gpide/version.txt"
        WebBrowser1.Navigate(versionUrl)
    End Sub

    Private Sub tsFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsFind.Click
        ' Focuses the editor and sends Ctrl+F, which opens FastColoredTextBox's own find dialog.
        FastColoredTextBox1.Focus()
        SendKeys.Send("^f")
    End Sub

    ''' <summary>
    ''' Process.Start with a web address opens it in the default browser; any failure is shown in a
    ''' message box.
    ''' </summary>
    Private Sub tsGettingStarted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGettingStarted.Click
        Try
            System.Diagnostics.Process.Start("http://vendor.example/getting-started/")
        Catch
            MsgBox("Failed to open http://vendor.example/getting-started/")
        End Try
    End Sub

    Private Sub tsFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsFAQ.Click
        Try
            System.Diagnostics.Process.Start("http://vendor.example/faqs/")
        Catch
            MsgBox("Failed to open http://vendor.example/faqs/")
        End Try
    End Sub

    Private Sub tsGPCommunity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGPCommunity.Click
        Try
            System.Diagnostics.Process.Start("http://vendor.example/community/")
        Catch
            MsgBox("Failed to open http://vendor.example/community/")
        End Try
    End Sub

    Private Sub tsGetTorneRex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGetTorneRex.Click
        Try
            System.Diagnostics.Process.Start("http://vendor.example/product/tornerex-standard/")
        Catch
            MsgBox("Failed to open http://vendor.example/product/tornerex-standard/")
        End Try
    End Sub
End Class
