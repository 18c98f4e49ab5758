<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class preferences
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(preferences))
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCheckUpdates = New System.Windows.Forms.CheckBox()
        Me.chkDocView = New System.Windows.Forms.CheckBox()
        Me.chkIntellisense = New System.Windows.Forms.CheckBox()
        Me.chkCodeFolding = New System.Windows.Forms.CheckBox()
        Me.btnSelectFont = New System.Windows.Forms.Button()
        Me.txtFont = New System.Windows.Forms.TextBox()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'FontDialog1
        '
        Me.FontDialog1.AllowVerticalFonts = False
        Me.FontDialog1.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.FontDialog1.FontMustExist = True
        Me.FontDialog1.MaxSize = 250
        Me.FontDialog1.MinSize = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Editor Font:"
        '
        'chkCheckUpdates
        '
        Me.chkCheckUpdates.AutoSize = True
        Me.chkCheckUpdates.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.chkCheckUpdates.Location = New System.Drawing.Point(15, 162)
        Me.chkCheckUpdates.Name = "chkCheckUpdates"
        Me.chkCheckUpdates.Size = New System.Drawing.Size(251, 20)
        Me.chkCheckUpdates.TabIndex = 5
        Me.chkCheckUpdates.Text = "Check for updates on startup"
        Me.chkCheckUpdates.UseVisualStyleBackColor = True
        '
        'chkDocView
        '
        Me.chkDocView.AutoSize = True
        Me.chkDocView.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.chkDocView.Location = New System.Drawing.Point(15, 54)
        Me.chkDocView.Name = "chkDocView"
        Me.chkDocView.Size = New System.Drawing.Size(171, 20)
        Me.chkDocView.TabIndex = 6
        Me.chkDocView.Text = "Show document-view"
        Me.chkDocView.UseVisualStyleBackColor = True
        '
        'chkIntellisense
        '
        Me.chkIntellisense.AutoSize = True
        Me.chkIntellisense.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.chkIntellisense.Location = New System.Drawing.Point(15, 90)
        Me.chkIntellisense.Name = "chkIntellisense"
        Me.chkIntellisense.Size = New System.Drawing.Size(235, 20)
        Me.chkIntellisense.TabIndex = 7
        Me.chkIntellisense.Text = "Show drop-down suggestions"
        Me.chkIntellisense.UseVisualStyleBackColor = True
        '
        'chkCodeFolding
        '
        Me.chkCodeFolding.AutoSize = True
        Me.chkCodeFolding.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.chkCodeFolding.Location = New System.Drawing.Point(15, 126)
        Me.chkCodeFolding.Name = "chkCodeFolding"
        Me.chkCodeFolding.Size = New System.Drawing.Size(179, 20)
        Me.chkCodeFolding.TabIndex = 8
        Me.chkCodeFolding.Text = "Enable Code Folding"
        Me.chkCodeFolding.UseVisualStyleBackColor = True
        '
        'btnSelectFont
        '
        Me.btnSelectFont.Location = New System.Drawing.Point(257, 14)
        Me.btnSelectFont.Name = "btnSelectFont"
        Me.btnSelectFont.Size = New System.Drawing.Size(75, 23)
        Me.btnSelectFont.TabIndex = 9
        Me.btnSelectFont.Text = "Select"
        Me.btnSelectFont.UseVisualStyleBackColor = True
        '
        'txtFont
        '
        Me.txtFont.Location = New System.Drawing.Point(122, 16)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(128, 20)
        Me.txtFont.TabIndex = 10
        '
        'btnDone
        '
        Me.btnDone.Location = New System.Drawing.Point(247, 216)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(85, 23)
        Me.btnDone.TabIndex = 11
        Me.btnDone.Text = "Done"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'preferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 251)
        Me.Controls.Add(Me.btnDone)
        Me.Controls.Add(Me.txtFont)
        Me.Controls.Add(Me.btnSelectFont)
        Me.Controls.Add(Me.chkCodeFolding)
        Me.Controls.Add(Me.chkIntellisense)
        Me.Controls.Add(Me.chkDocView)
        Me.Controls.Add(Me.chkCheckUpdates)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "preferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " TorneRex IDE Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCheckUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocView As System.Windows.Forms.CheckBox
    Friend WithEvents chkIntellisense As System.Windows.Forms.CheckBox
    Friend WithEvents chkCodeFolding As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelectFont As System.Windows.Forms.Button
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents btnDone As System.Windows.Forms.Button
End Class
