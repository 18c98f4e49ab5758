<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsRecentFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExamples = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPreferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSignOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsWordWrap = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSerialMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadToTorneRexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreOfficialFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsGettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsFAQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsGPCommunity = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsGetTorneRex = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsCheckUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsAboutTorneRex = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastColoredTextBox1 = New FastColoredTextBoxNS.FastColoredTextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsFileLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLinesLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsPositionLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.AutocompleteMenu1 = New AutocompleteMenuNS.AutocompleteMenu()
        Me.txtConsoleOut = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.statReset = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DocumentMap1 = New FastColoredTextBoxNS.DocumentMap()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbtnNew = New System.Windows.Forms.ToolStripButton()
        Me.tbtnOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbtnSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnCut = New System.Windows.Forms.ToolStripButton()
        Me.tbtnSerialMonitor = New System.Windows.Forms.ToolStripButton()
        Me.tbtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.tbtnPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnUndo = New System.Windows.Forms.ToolStripButton()
        Me.tbtnRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbtnUpload = New System.Windows.Forms.ToolStripButton()
        Me.startCompile = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.FastColoredTextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Lavender
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsNew, Me.tsOpen, Me.tsRecentFiles, Me.tsExamples, Me.tsSave, Me.tsSaveAs, Me.ToolStripSeparator6, Me.tsPrint, Me.ToolStripSeparator7, Me.tsPreferences, Me.ToolStripSeparator8, Me.tsSignOut, Me.tsExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'tsNew
        '
        Me.tsNew.Image = My.Resources.Resources.New_document
        Me.tsNew.Name = "tsNew"
        Me.tsNew.ShortcutKeyDisplayString = ""
        Me.tsNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsNew.Size = New System.Drawing.Size(195, 22)
        Me.tsNew.Text = "New"
        '
        'tsOpen
        '
        Me.tsOpen.Image = My.Resources.Resources.Folder
        Me.tsOpen.Name = "tsOpen"
        Me.tsOpen.ShortcutKeyDisplayString = ""
        Me.tsOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsOpen.Size = New System.Drawing.Size(195, 22)
        Me.tsOpen.Text = "Open"
        '
        'tsRecentFiles
        '
        Me.tsRecentFiles.Name = "tsRecentFiles"
        Me.tsRecentFiles.Size = New System.Drawing.Size(195, 22)
        Me.tsRecentFiles.Text = "Recent Files"
        '
        'tsExamples
        '
        Me.tsExamples.Name = "tsExamples"
        Me.tsExamples.Size = New System.Drawing.Size(195, 22)
        Me.tsExamples.Text = "Examples"
        '
        'tsSave
        '
        Me.tsSave.Image = My.Resources.Resources.Save
        Me.tsSave.Name = "tsSave"
        Me.tsSave.ShortcutKeyDisplayString = ""
        Me.tsSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsSave.Size = New System.Drawing.Size(195, 22)
        Me.tsSave.Text = "Save"
        '
        'tsSaveAs
        '
        Me.tsSaveAs.Name = "tsSaveAs"
        Me.tsSaveAs.ShortcutKeyDisplayString = ""
        Me.tsSaveAs.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsSaveAs.Size = New System.Drawing.Size(195, 22)
        Me.tsSaveAs.Text = "Save As..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(192, 6)
        '
        'tsPrint
        '
        Me.tsPrint.Image = My.Resources.Resources.Print
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.ShortcutKeyDisplayString = ""
        Me.tsPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.tsPrint.Size = New System.Drawing.Size(195, 22)
        Me.tsPrint.Text = "Print"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(192, 6)
        '
        'tsPreferences
        '
        Me.tsPreferences.Image = My.Resources.Resources.Pinion
        Me.tsPreferences.Name = "tsPreferences"
        Me.tsPreferences.ShortcutKeyDisplayString = ""
        Me.tsPreferences.Size = New System.Drawing.Size(195, 22)
        Me.tsPreferences.Text = "Preferences"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(192, 6)
        '
        'tsSignOut
        '
        Me.tsSignOut.Image = My.Resources.Resources.Person
        Me.tsSignOut.Name = "tsSignOut"
        Me.tsSignOut.Size = New System.Drawing.Size(195, 22)
        Me.tsSignOut.Text = "Sign Out"
        '
        'tsExit
        '
        Me.tsExit.Image = My.Resources.Resources._Exit
        Me.tsExit.Name = "tsExit"
        Me.tsExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.[End]), System.Windows.Forms.Keys)
        Me.tsExit.Size = New System.Drawing.Size(195, 22)
        Me.tsExit.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsUndo, Me.tsRedo, Me.ToolStripSeparator4, Me.tsCut, Me.tsCopy, Me.tsPaste, Me.tsDelete, Me.tsSelectAll, Me.ToolStripSeparator5, Me.tsWordWrap, Me.ToolStripSeparator9, Me.tsFind, Me.ReplaceToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'tsUndo
        '
        Me.tsUndo.Image = My.Resources.Resources.Undo
        Me.tsUndo.Name = "tsUndo"
        Me.tsUndo.ShortcutKeyDisplayString = "Ctrl+Z"
        Me.tsUndo.Size = New System.Drawing.Size(164, 22)
        Me.tsUndo.Text = "Undo"
        '
        'tsRedo
        '
        Me.tsRedo.Image = My.Resources.Resources.Redo
        Me.tsRedo.Name = "tsRedo"
        Me.tsRedo.ShortcutKeyDisplayString = "Ctrl+Y"
        Me.tsRedo.Size = New System.Drawing.Size(164, 22)
        Me.tsRedo.Text = "Redo"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(161, 6)
        '
        'tsCut
        '
        Me.tsCut.Image = My.Resources.Resources.Cut
        Me.tsCut.Name = "tsCut"
        Me.tsCut.ShortcutKeyDisplayString = "Ctrl+X"
        Me.tsCut.Size = New System.Drawing.Size(164, 22)
        Me.tsCut.Text = "Cut"
        '
        'tsCopy
        '
        Me.tsCopy.Image = My.Resources.Resources.Copy
        Me.tsCopy.Name = "tsCopy"
        Me.tsCopy.ShortcutKeyDisplayString = "Ctrl+C"
        Me.tsCopy.Size = New System.Drawing.Size(164, 22)
        Me.tsCopy.Text = "Copy"
        '
        'tsPaste
        '
        Me.tsPaste.Image = My.Resources.Resources.Paste
        Me.tsPaste.Name = "tsPaste"
        Me.tsPaste.ShortcutKeyDisplayString = "Ctrl+V"
        Me.tsPaste.Size = New System.Drawing.Size(164, 22)
        Me.tsPaste.Text = "Paste"
        '
        'tsDelete
        '
        Me.tsDelete.Image = My.Resources.Resources.Delete
        Me.tsDelete.Name = "tsDelete"
        Me.tsDelete.ShortcutKeyDisplayString = "DEL"
        Me.tsDelete.Size = New System.Drawing.Size(164, 22)
        Me.tsDelete.Text = "Delete"
        '
        'tsSelectAll
        '
        Me.tsSelectAll.Image = My.Resources.Resources.Text
        Me.tsSelectAll.Name = "tsSelectAll"
        Me.tsSelectAll.ShortcutKeyDisplayString = "Ctrl+A"
        Me.tsSelectAll.Size = New System.Drawing.Size(164, 22)
        Me.tsSelectAll.Text = "Select All"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(161, 6)
        '
        'tsWordWrap
        '
        Me.tsWordWrap.CheckOnClick = True
        Me.tsWordWrap.Name = "tsWordWrap"
        Me.tsWordWrap.Size = New System.Drawing.Size(164, 22)
        Me.tsWordWrap.Text = "Word Wrap"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(161, 6)
        '
        'tsFind
        '
        Me.tsFind.Image = My.Resources.Resources.Find
        Me.tsFind.Name = "tsFind"
        Me.tsFind.ShortcutKeyDisplayString = "Ctrl+F"
        Me.tsFind.Size = New System.Drawing.Size(164, 22)
        Me.tsFind.Text = "Find"
        '
        'ReplaceToolStripMenuItem
        '
        Me.ReplaceToolStripMenuItem.Name = "ReplaceToolStripMenuItem"
        Me.ReplaceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ReplaceToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ReplaceToolStripMenuItem.Text = "Replace"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSerialMonitor, Me.SerialPortToolStripMenuItem, Me.ToolStripSeparator3, Me.UploadToTorneRexToolStripMenuItem, Me.RestoreOfficialFirmwareToolStripMenuItem, Me.ToolStripSeparator10, Me.ClearLogToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'tsSerialMonitor
        '
        Me.tsSerialMonitor.Image = My.Resources.Resources.Comment
        Me.tsSerialMonitor.Name = "tsSerialMonitor"
        Me.tsSerialMonitor.ShortcutKeyDisplayString = ""
        Me.tsSerialMonitor.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.tsSerialMonitor.Size = New System.Drawing.Size(225, 22)
        Me.tsSerialMonitor.Text = "Serial Monitor"
        '
        'SerialPortToolStripMenuItem
        '
        Me.SerialPortToolStripMenuItem.Name = "SerialPortToolStripMenuItem"
        Me.SerialPortToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.SerialPortToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.SerialPortToolStripMenuItem.Text = "Serial Port"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(222, 6)
        '
        'UploadToTorneRexToolStripMenuItem
        '
        Me.UploadToTorneRexToolStripMenuItem.Image = My.Resources.Resources.Upload
        Me.UploadToTorneRexToolStripMenuItem.Name = "UploadToTorneRexToolStripMenuItem"
        Me.UploadToTorneRexToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.UploadToTorneRexToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UploadToTorneRexToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.UploadToTorneRexToolStripMenuItem.Text = "Upload to TorneRex"
        '
        'RestoreOfficialFirmwareToolStripMenuItem
        '
        Me.RestoreOfficialFirmwareToolStripMenuItem.Image = My.Resources.Resources.Refresh
        Me.RestoreOfficialFirmwareToolStripMenuItem.Name = "RestoreOfficialFirmwareToolStripMenuItem"
        Me.RestoreOfficialFirmwareToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.RestoreOfficialFirmwareToolStripMenuItem.Text = "Restore Official Firmware"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(222, 6)
        '
        'ClearLogToolStripMenuItem
        '
        Me.ClearLogToolStripMenuItem.Image = My.Resources.Resources.Trash
        Me.ClearLogToolStripMenuItem.Name = "ClearLogToolStripMenuItem"
        Me.ClearLogToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ClearLogToolStripMenuItem.Text = "Clear Log"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsGettingStarted, Me.tsFAQ, Me.tsGPCommunity, Me.ToolStripSeparator1, Me.tsGetTorneRex, Me.ToolStripSeparator2, Me.tsCheckUpdates, Me.tsAboutTorneRex})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'tsGettingStarted
        '
        Me.tsGettingStarted.Image = My.Resources.Resources.Help_book
        Me.tsGettingStarted.Name = "tsGettingStarted"
        Me.tsGettingStarted.Size = New System.Drawing.Size(221, 22)
        Me.tsGettingStarted.Text = "Getting Started"
        '
        'tsFAQ
        '
        Me.tsFAQ.Image = My.Resources.Resources.Hint
        Me.tsFAQ.Name = "tsFAQ"
        Me.tsFAQ.Size = New System.Drawing.Size(221, 22)
        Me.tsFAQ.Text = "Frequently Asked Questions"
        '
        'tsGPCommunity
        '
        Me.tsGPCommunity.Image = My.Resources.Resources.User_group
        Me.tsGPCommunity.Name = "tsGPCommunity"
        Me.tsGPCommunity.Size = New System.Drawing.Size(221, 22)
        Me.tsGPCommunity.Text = "TorneRex Community"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(218, 6)
        '
        'tsGetTorneRex
        '
        Me.tsGetTorneRex.Image = My.Resources.Resources.Shopping_cart
        Me.tsGetTorneRex.Name = "tsGetTorneRex"
        Me.tsGetTorneRex.Size = New System.Drawing.Size(221, 22)
        Me.tsGetTorneRex.Text = "Get a TorneRex"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(218, 6)
        '
        'tsCheckUpdates
        '
        Me.tsCheckUpdates.Image = My.Resources.Resources.Sync
        Me.tsCheckUpdates.Name = "tsCheckUpdates"
        Me.tsCheckUpdates.Size = New System.Drawing.Size(221, 22)
        Me.tsCheckUpdates.Text = "Check for Updates"
        '
        'tsAboutTorneRex
        '
        Me.tsAboutTorneRex.Name = "tsAboutTorneRex"
        Me.tsAboutTorneRex.Size = New System.Drawing.Size(221, 22)
        Me.tsAboutTorneRex.Text = "About TorneRex IDE"
        '
        'FastColoredTextBox1
        '
        Me.FastColoredTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FastColoredTextBox1.AutoCompleteBrackets = True
        Me.FastColoredTextBox1.AutoCompleteBracketsList = New Char() {Global.Microsoft.VisualBasic.ChrW(40), Global.Microsoft.VisualBasic.ChrW(41), Global.Microsoft.VisualBasic.ChrW(123), Global.Microsoft.VisualBasic.ChrW(125), Global.Microsoft.VisualBasic.ChrW(91), Global.Microsoft.VisualBasic.ChrW(93), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(34)}
        Me.AutocompleteMenu1.SetAutocompleteMenu(Me.FastColoredTextBox1, Me.AutocompleteMenu1)
        Me.FastColoredTextBox1.AutoScrollMinSize = New System.Drawing.Size(667, 210)
        Me.FastColoredTextBox1.BackBrush = Nothing
        Me.FastColoredTextBox1.CharHeight = 14
        Me.FastColoredTextBox1.CharWidth = 8
        Me.FastColoredTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FastColoredTextBox1.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.FastColoredTextBox1.IsReplaceMode = False
        Me.FastColoredTextBox1.Location = New System.Drawing.Point(0, 1)
        Me.FastColoredTextBox1.Name = "FastColoredTextBox1"
        Me.FastColoredTextBox1.Paddings = New System.Windows.Forms.Padding(0)
        Me.FastColoredTextBox1.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FastColoredTextBox1.ServiceColors = CType(resources.GetObject("FastColoredTextBox1.ServiceColors"), FastColoredTextBoxNS.ServiceColors)
        Me.FastColoredTextBox1.Size = New System.Drawing.Size(677, 410)
        Me.FastColoredTextBox1.TabIndex = 1
        Me.FastColoredTextBox1.Text = resources.GetString("FastColoredTextBox1.Text")
        Me.FastColoredTextBox1.Zoom = 100
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsFileLabel, Me.tsLinesLabel, Me.tsPositionLabel, Me.tsStatusLabel, Me.tsProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 537)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 24)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsFileLabel
        '
        Me.tsFileLabel.AutoSize = False
        Me.tsFileLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsFileLabel.Name = "tsFileLabel"
        Me.tsFileLabel.Size = New System.Drawing.Size(200, 19)
        Me.tsFileLabel.Text = "File: Untitled.gplm"
        Me.tsFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsLinesLabel
        '
        Me.tsLinesLabel.AutoSize = False
        Me.tsLinesLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsLinesLabel.Margin = New System.Windows.Forms.Padding(5, 3, 0, 2)
        Me.tsLinesLabel.Name = "tsLinesLabel"
        Me.tsLinesLabel.Size = New System.Drawing.Size(100, 19)
        Me.tsLinesLabel.Text = "Lines: 0"
        Me.tsLinesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsPositionLabel
        '
        Me.tsPositionLabel.AutoSize = False
        Me.tsPositionLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsPositionLabel.Margin = New System.Windows.Forms.Padding(5, 3, 0, 2)
        Me.tsPositionLabel.Name = "tsPositionLabel"
        Me.tsPositionLabel.Size = New System.Drawing.Size(120, 19)
        Me.tsPositionLabel.Text = "Ln: 1    Col: 1"
        Me.tsPositionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsStatusLabel
        '
        Me.tsStatusLabel.Margin = New System.Windows.Forms.Padding(5, 3, 5, 2)
        Me.tsStatusLabel.Name = "tsStatusLabel"
        Me.tsStatusLabel.Size = New System.Drawing.Size(77, 19)
        Me.tsStatusLabel.Text = "Status: Ready"
        '
        'tsProgressBar
        '
        Me.tsProgressBar.Name = "tsProgressBar"
        Me.tsProgressBar.Size = New System.Drawing.Size(100, 18)
        Me.tsProgressBar.Visible = False
        '
        'AutocompleteMenu1
        '
        Me.AutocompleteMenu1.AppearInterval = 100
        Me.AutocompleteMenu1.Colors = CType(resources.GetObject("AutocompleteMenu1.Colors"), AutocompleteMenuNS.Colors)
        Me.AutocompleteMenu1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.AutocompleteMenu1.ImageList = Nothing
        Me.AutocompleteMenu1.Items = New String() {"#define", "#include", "abs", "analogRead", "analogReference", "analogWrite", "array", "attachInterrupt", "available()", "begin", "boolean", "break", "byte", "case", "char", "const", "constrain", "continue", "delay", "delayMicroseconds", "detachInterrupt", "digitalRead", "digitalWrite", "do", "double", "else", "end()", "false", "find", "findUntil", "float", "flush()", "for", "goto", "HIGH", "if", "INPUT", "INPUT_PULLUP", "int", "interrupts", "isAlpha", "isAlphaNumeric", "isAscii", "isControl", "isDigit", "isGraph", "isHexadecimalDigit", "isLowerCase", "isPrintable", "isPunct", "isSpace", "isUpperCase", "is" & _
                "Whitespace", "long", "LOW", "map", "max", "micros()", "millis()", "min", "noInterrupts", "OUTPUT", "parseFloat()", "parseInt()", "peek()", "pinMode", "pow", "print", "println", "random", "randomSeed", "read()", "readBytes()", "readBytesUntil", "readString()", "readStringUntil", "return", "Serial", "setTimeout", "short", "sqrt", "static", "String", "switch", "true", "unsigned char", "unsigned int", "unsigned long", "void", "void loop()", "void setup()", "volatile", "while", "word"}
        Me.AutocompleteMenu1.MaximumSize = New System.Drawing.Size(200, 200)
        Me.AutocompleteMenu1.MinFragmentLength = 1
        Me.AutocompleteMenu1.SearchPattern = "[\w]"
        Me.AutocompleteMenu1.TargetControlWrapper = Nothing
        '
        'txtConsoleOut
        '
        Me.txtConsoleOut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AutocompleteMenu1.SetAutocompleteMenu(Me.txtConsoleOut, Nothing)
        Me.txtConsoleOut.BackColor = System.Drawing.Color.Black
        Me.txtConsoleOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConsoleOut.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsoleOut.ForeColor = System.Drawing.Color.White
        Me.txtConsoleOut.Location = New System.Drawing.Point(0, 1)
        Me.txtConsoleOut.Name = "txtConsoleOut"
        Me.txtConsoleOut.ReadOnly = True
        Me.txtConsoleOut.Size = New System.Drawing.Size(784, 75)
        Me.txtConsoleOut.TabIndex = 3
        Me.txtConsoleOut.TabStop = False
        Me.txtConsoleOut.Text = ""
        Me.txtConsoleOut.WordWrap = False
        '
        'RichTextBox1
        '
        Me.AutocompleteMenu1.SetAutocompleteMenu(Me.RichTextBox1, Nothing)
        Me.RichTextBox1.Location = New System.Drawing.Point(654, 320)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(100, 96)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'statReset
        '
        Me.statReset.Interval = 3000
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 47)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FastColoredTextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DocumentMap1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RichTextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer1.Panel1MinSize = 50
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtConsoleOut)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 514)
        Me.SplitContainer1.SplitterDistance = 410
        Me.SplitContainer1.TabIndex = 4
        Me.SplitContainer1.TabStop = False
        '
        'DocumentMap1
        '
        Me.DocumentMap1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DocumentMap1.ForeColor = System.Drawing.Color.Maroon
        Me.DocumentMap1.Location = New System.Drawing.Point(677, 0)
        Me.DocumentMap1.Name = "DocumentMap1"
        Me.DocumentMap1.Size = New System.Drawing.Size(110, 411)
        Me.DocumentMap1.TabIndex = 3
        Me.DocumentMap1.Target = Me.FastColoredTextBox1
        Me.DocumentMap1.Text = "DocumentMap1"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(517, 239)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(152, 75)
        Me.WebBrowser1.TabIndex = 4
        Me.WebBrowser1.TabStop = False
        Me.WebBrowser1.Visible = False
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnNew, Me.tbtnOpen, Me.tbtnSave, Me.ToolStripSeparator11, Me.tbtnCut, Me.tbtnSerialMonitor, Me.tbtnCopy, Me.tbtnPaste, Me.ToolStripSeparator12, Me.tbtnUndo, Me.tbtnRedo, Me.ToolStripSeparator13, Me.tbtnUpload})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "Toolbar"
        '
        'tbtnNew
        '
        Me.tbtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnNew.Image = My.Resources.Resources.New_document
        Me.tbtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnNew.Name = "tbtnNew"
        Me.tbtnNew.Size = New System.Drawing.Size(23, 22)
        Me.tbtnNew.Text = "New File"
        '
        'tbtnOpen
        '
        Me.tbtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnOpen.Image = My.Resources.Resources.Folder
        Me.tbtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnOpen.Name = "tbtnOpen"
        Me.tbtnOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbtnOpen.Text = "Open File"
        '
        'tbtnSave
        '
        Me.tbtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSave.Image = My.Resources.Resources.Save
        Me.tbtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnSave.Name = "tbtnSave"
        Me.tbtnSave.Size = New System.Drawing.Size(23, 22)
        Me.tbtnSave.Text = "Save File"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnCut
        '
        Me.tbtnCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnCut.Image = My.Resources.Resources.Cut
        Me.tbtnCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnCut.Name = "tbtnCut"
        Me.tbtnCut.Size = New System.Drawing.Size(23, 22)
        Me.tbtnCut.Text = "Cut"
        '
        'tbtnSerialMonitor
        '
        Me.tbtnSerialMonitor.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbtnSerialMonitor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSerialMonitor.Image = My.Resources.Resources.Comment
        Me.tbtnSerialMonitor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnSerialMonitor.Name = "tbtnSerialMonitor"
        Me.tbtnSerialMonitor.Size = New System.Drawing.Size(23, 22)
        Me.tbtnSerialMonitor.Text = "Serial Monitor"
        '
        'tbtnCopy
        '
        Me.tbtnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnCopy.Image = My.Resources.Resources.Copy
        Me.tbtnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnCopy.Name = "tbtnCopy"
        Me.tbtnCopy.Size = New System.Drawing.Size(23, 22)
        Me.tbtnCopy.Text = "Copy"
        '
        'tbtnPaste
        '
        Me.tbtnPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPaste.Image = My.Resources.Resources.Paste
        Me.tbtnPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPaste.Name = "tbtnPaste"
        Me.tbtnPaste.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPaste.Text = "Paste"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnUndo
        '
        Me.tbtnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnUndo.Image = My.Resources.Resources.Undo
        Me.tbtnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnUndo.Name = "tbtnUndo"
        Me.tbtnUndo.Size = New System.Drawing.Size(23, 22)
        Me.tbtnUndo.Text = "Undo"
        '
        'tbtnRedo
        '
        Me.tbtnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnRedo.Image = My.Resources.Resources.Redo
        Me.tbtnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnRedo.Name = "tbtnRedo"
        Me.tbtnRedo.Size = New System.Drawing.Size(23, 22)
        Me.tbtnRedo.Text = "Redo"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnUpload
        '
        Me.tbtnUpload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnUpload.Image = My.Resources.Resources.Upload
        Me.tbtnUpload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnUpload.Name = "tbtnUpload"
        Me.tbtnUpload.Size = New System.Drawing.Size(23, 22)
        Me.tbtnUpload.Text = "Upload to TorneRex"
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(650, 428)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorneRex IDE"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.FastColoredTextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FastColoredTextBox1 As FastColoredTextBoxNS.FastColoredTextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsFileLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsLinesLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsPositionLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsRecentFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSignOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSerialMonitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialPortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsGettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsFAQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsGPCommunity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsAboutTorneRex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadToTorneRexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreOfficialFirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsCheckUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsGetTorneRex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsWordWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AutocompleteMenu1 As AutocompleteMenuNS.AutocompleteMenu
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents statReset As System.Windows.Forms.Timer
    Friend WithEvents txtConsoleOut As System.Windows.Forms.RichTextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ClearLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsExamples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ReplaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnSerialMonitor As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnUpload As System.Windows.Forms.ToolStripButton
    Friend WithEvents DocumentMap1 As FastColoredTextBoxNS.DocumentMap
    Friend WithEvents startCompile As System.Windows.Forms.Timer
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser

End Class
