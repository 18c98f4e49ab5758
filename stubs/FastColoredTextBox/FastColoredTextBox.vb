' Stand-in for the FastColoredTextBox editor control (FastColoredTextBoxNS), which no registry
' here serves: only the members that TorneRex IDE calls, built on the WinForms RichTextBox.

Namespace FastColoredTextBoxNS

    Public Class FastColoredTextBox
        Inherits RichTextBox
        Implements ISupportInitialize

        ' The first style set on each character since its last edit.
        Friend styles() As Style = {}
        Friend foldStarts As New HashSet(Of Integer)
        Friend foldEnds As New HashSet(Of Integer)
        Private styling As Boolean
        Private findBox As Form
        ' Its own undo history (Mono's RichTextBox keeps a wrong record after multi-line edits): the
        ' text and caret before each change, the changes undone since, and the text and caret now.
        Private ReadOnly undoStates As New Stack(Of KeyValuePair(Of String, Integer))
        Private ReadOnly redoStates As New Stack(Of KeyValuePair(Of String, Integer))
        Private lastText As String = ""
        Private lastCaret As Integer
        Private restoring As Boolean

        Public Shadows Event TextChanged As EventHandler(Of TextChangedEventArgs)

        Public Property AutoCompleteBrackets As Boolean
        Public Property AutoCompleteBracketsList As Char() = {}
        ''' <summary>
        ''' From here down to Zoom, every property is only stored and nothing in this stub reads it,
        ''' whereas in the library these change how the editor scrolls, paints, pads and zooms its
        ''' text.
        ''' </summary>
        Public Property AutoScrollMinSize As Size
        Public Property BackBrush As Brush
        Public Property CharHeight As Integer
        Public Property CharWidth As Integer
        Public Property DisabledColor As Color
        Public Property IsReplaceMode As Boolean
        Public Property Paddings As Padding
        Public Shadows Property SelectionColor As Color
        Public Property ServiceColors As ServiceColors
        Public Property Zoom As Integer = 100

        Public Sub New()
            AllowDrop = True
            HideSelection = False
            DetectUrls = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Text set from code starts the undo history afresh.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                undoStates.Clear()
                redoStates.Clear()
            End Set
        End Property

        Public Shadows Sub Undo()
            StepBack(undoStates, redoStates)
        End Sub

        Public Shadows Sub Redo()
            StepBack(redoStates, undoStates)
        End Sub

        ' Puts back the newest state of one stack, keeping the text and caret now on the other.
        Private Sub StepBack(ByVal source As Stack(Of KeyValuePair(Of String, Integer)), ByVal keep As Stack(Of KeyValuePair(Of String, Integer)))
            If source.Count = 0 Then Exit Sub
            keep.Push(New KeyValuePair(Of String, Integer)(Text, SelectionStart))
            Dim state As KeyValuePair(Of String, Integer) = source.Pop()
            restoring = True
            MyBase.Text = state.Key
            restoring = False
            MyBase.Select(state.Value, 0)
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Me, 0, Text.Length)
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return New Range(Me, SelectionStart, SelectionStart + SelectionLength)
            End Get
        End Property

        Public ReadOnly Property LinesCount As Integer
            Get
                Return Text.Split(ControlChars.Lf).Length
            End Get
        End Property

        Public Sub OpenFile(ByVal fileName As String, ByVal enc As Encoding)
            Text = File.ReadAllText(fileName, enc)
        End Sub

        Public Sub SaveToFile(ByVal fileName As String, ByVal enc As Encoding)
            File.WriteAllText(fileName, Text, enc)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If styling Then Exit Sub
            If Not restoring And Text <> lastText Then
                undoStates.Push(New KeyValuePair(Of String, Integer)(lastText, lastCaret))
                redoStates.Clear()
            End If
            lastText = Text
            lastCaret = SelectionStart
            ' The whole text counts as changed: its lines lose their styles and folding markers.
            styles = New Style(Text.Length - 1) {}
            foldStarts.Clear()
            foldEnds.Clear()
            RaiseEvent TextChanged(Me, New TextChangedEventArgs(Range))
            ApplyStyles()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            ApplyStyles()
        End Sub

        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            If styling Then Exit Sub
            If Text = lastText Then lastCaret = SelectionStart
            MyBase.OnSelectionChanged(e)
        End Sub

        ' Colours the text by its styles, keeping the user's selection where it was.
        Private Sub ApplyStyles()
            If styling Or styles.Length <> Text.Length Then Exit Sub
            styling = True
            Dim selStart As Integer = SelectionStart
            Dim selLength As Integer = SelectionLength
            MyBase.Select(0, Text.Length)
            MyBase.SelectionColor = ForeColor
            MyBase.SelectionFont = Font
            Dim i As Integer = 0
            While i < styles.Length
                Dim j As Integer = i + 1
                While j < styles.Length AndAlso styles(j) Is styles(i)
                    j += 1
                End While
                If styles(i) IsNot Nothing Then
                    MyBase.Select(i, j - i)
                    styles(i).Apply(Me)
                End If
                i = j
            End While
            MyBase.Select(selStart, selLength)
            styling = False
        End Sub

        Friend Sub SetTextColor(ByVal color As Color)
            MyBase.SelectionColor = color
        End Sub

        ' Plain text, as a code editor pastes (Mono's rich paste leaves the caret a character short).
        Public Shadows Sub Paste()
            SelectedText = Clipboard.GetText()
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim i As Integer = Array.IndexOf(AutoCompleteBracketsList, e.KeyChar)
            If e.Handled Or Not AutoCompleteBrackets Or i < 0 Then Exit Sub
            ' A closing character (a quote is both) steps over the same one after the caret.
            If Array.LastIndexOf(AutoCompleteBracketsList, e.KeyChar) Mod 2 = 1 AndAlso SelectionStart < TextLength AndAlso Text(SelectionStart) = e.KeyChar Then
                e.Handled = True
                SelectionStart += 1
            ElseIf i Mod 2 = 0 Then
                e.Handled = True
                SelectedText = e.KeyChar & AutoCompleteBracketsList(i + 1)
                SelectionStart -= 1
            End If
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If keyData = (Keys.Control Or Keys.F) Then
                ShowFindBox()
                Return True
            ElseIf keyData = (Keys.Control Or Keys.Z) Then
                Undo()
                Return True
            ElseIf keyData = (Keys.Control Or Keys.Y) Then
                Redo()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        ' The editor's own find box: selects the next match after the caret, wrapping round.
        Private Sub ShowFindBox()
            If findBox Is Nothing OrElse findBox.IsDisposed Then
                findBox = New Form With {.Text = "Find", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ClientSize = New Size(300, 34), .StartPosition = FormStartPosition.CenterParent}
                Dim findText As New TextBox With {.Name = "findText", .Location = New Point(6, 7), .Width = 200}
                Dim findNext As New Button With {.Name = "findNext", .Text = "Find next", .Location = New Point(212, 5), .Width = 80}
                AddHandler findNext.Click, Sub() FindNextMatch(findText.Text)
                findBox.Controls.AddRange({findText, findNext})
                findBox.AcceptButton = findNext
            End If
            findBox.Show(FindForm())
            findBox.Activate()
        End Sub

        Private Sub FindNextMatch(ByVal pattern As String)
            If pattern = "" Then Exit Sub
            Dim found As Integer = Text.IndexOf(pattern, SelectionStart + SelectionLength, StringComparison.CurrentCultureIgnoreCase)
            If found < 0 Then found = Text.IndexOf(pattern, StringComparison.CurrentCultureIgnoreCase)
            If found < 0 Then
                MessageBox.Show("""" & pattern & """ was not found.", "Find")
            Else
                [Select](found, pattern.Length)
                ScrollToCaret()
            End If
        End Sub

        Public Sub Print(ByVal settings As PrintDialogSettings)
            Dim lines() As String = Text.Split(ControlChars.Lf)
            Dim nextLine As Integer = 0
            Dim doc As New PrintDocument
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim y As Single = e.MarginBounds.Top
                    e.Graphics.DrawString(settings.Header, Font, Brushes.Black, e.MarginBounds.Left, y)
                    y += 2 * Font.GetHeight(e.Graphics)
                    While nextLine < lines.Length AndAlso y + Font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                        e.Graphics.DrawString(lines(nextLine), Font, Brushes.Black, e.MarginBounds.Left, y)
                        y += Font.GetHeight(e.Graphics)
                        nextLine += 1
                    End While
                    e.HasMorePages = nextLine < lines.Length
                End Sub
            Using dialog As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                If dialog.ShowDialog() = DialogResult.OK Then doc.Print()
            End Using
        End Sub
    End Class

    Public Structure Place
        Public iChar As Integer
        Public iLine As Integer
    End Structure

    Public Class Range
        Private ReadOnly tb As FastColoredTextBox
        Private ReadOnly startIndex As Integer
        Private ReadOnly endIndex As Integer

        Friend Sub New(ByVal tb As FastColoredTextBox, ByVal startIndex As Integer, ByVal endIndex As Integer)
            Me.tb = tb
            Me.startIndex = startIndex
            Me.endIndex = endIndex
        End Sub

        Public ReadOnly Property Start As Place
            Get
                Dim before As String = tb.Text.Substring(0, startIndex)
                Return New Place With {.iLine = before.Split(ControlChars.Lf).Length - 1, .iChar = startIndex - before.LastIndexOf(ControlChars.Lf) - 1}
            End Get
        End Property

        Public ReadOnly Property FromLine As Integer
            Get
                Return Start.iLine
            End Get
        End Property

        Public Sub ClearStyle(ByVal style As Style)
            For i As Integer = startIndex To endIndex - 1
                If tb.styles(i) Is style Then tb.styles(i) = Nothing
            Next
        End Sub

        Public Sub SetStyle(ByVal style As Style, ByVal pattern As String, Optional ByVal options As RegexOptions = RegexOptions.None)
            Dim regex As New Regex(pattern, options)
            Dim useRange As Boolean = regex.GetGroupNames().Contains("range")
            For Each m As Match In regex.Matches(tb.Text.Substring(startIndex, endIndex - startIndex))
                Dim g As Group = If(useRange, m.Groups("range"), m)
                For i As Integer = startIndex + g.Index To startIndex + g.Index + g.Length - 1
                    ' Only the first style set on a character shows here, while the library keeps
                    ' every style set on a character and draws them all.
                    If tb.styles(i) Is Nothing Then tb.styles(i) = style
                Next
            Next
        End Sub

        Public Sub SetFoldingMarkers(ByVal startFoldingPattern As String, ByVal finishFoldingPattern As String)
            Dim first As Integer = FromLine
            Dim lines() As String = tb.Text.Substring(startIndex, endIndex - startIndex).Split(ControlChars.Lf)
            For i As Integer = 0 To lines.Length - 1
                ' The fold patterns are matched here as plain substrings, while the library reads
                ' them as regular expressions. The markers are also only recorded, so no block can
                ' be folded as it can in the library.
                If lines(i).Contains(startFoldingPattern) Then tb.foldStarts.Add(first + i)
                If lines(i).Contains(finishFoldingPattern) Then tb.foldEnds.Add(first + i)
            Next
        End Sub

        Public Sub ClearFoldingMarkers()
            Dim last As Integer = New Range(tb, endIndex, endIndex).FromLine
            tb.foldStarts.RemoveWhere(Function(line) line >= FromLine And line <= last)
            tb.foldEnds.RemoveWhere(Function(line) line >= FromLine And line <= last)
        End Sub
    End Class

    Public MustInherit Class Style
        Friend MustOverride Sub Apply(ByVal tb As FastColoredTextBox)
    End Class

    Public Class TextStyle
        Inherits Style
        Private ReadOnly foreBrush As Brush
        Private ReadOnly fontStyle As FontStyle

        ''' <summary>
        ''' backgroundBrush is dropped, so a style here never colours the background behind its text
        ''' as the library's does.
        ''' </summary>
        Public Sub New(ByVal foreBrush As Brush, ByVal backgroundBrush As Brush, ByVal fontStyle As FontStyle)
            Me.foreBrush = foreBrush
            Me.fontStyle = fontStyle
        End Sub

        Friend Overrides Sub Apply(ByVal tb As FastColoredTextBox)
            ' Only a SolidBrush's colour is used; any other brush leaves the text colour
            ' unchanged, whereas the library paints with whatever brush it is given.
            If TypeOf foreBrush Is SolidBrush Then tb.SetTextColor(CType(foreBrush, SolidBrush).Color)
            If fontStyle <> FontStyle.Regular Then tb.SelectionFont = New Font(tb.Font, fontStyle)
        End Sub
    End Class

    Public Class TextChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property ChangedRange As Range

        Public Sub New(ByVal changedRange As Range)
            Me.ChangedRange = changedRange
        End Sub
    End Class

    Public Class PrintDialogSettings
        Public Property Header As String = ""
    End Class

    <Serializable()> Public Class ServiceColors
    End Class

    ' A scaled-down picture of the target's lines.
    Public Class DocumentMap
        Inherits Control
        Private targetBox As FastColoredTextBox

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Property Target As FastColoredTextBox
            Get
                Return targetBox
            End Get
            Set(ByVal value As FastColoredTextBox)
                If targetBox IsNot Nothing Then RemoveHandler targetBox.TextChanged, AddressOf Target_TextChanged
                targetBox = value
                If targetBox IsNot Nothing Then AddHandler targetBox.TextChanged, AddressOf Target_TextChanged
                Invalidate()
            End Set
        End Property

        Private Sub Target_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs)
            Invalidate()
        End Sub

        ''' <summary>
        ''' This map draws only the target's whole text at a fifth of its size, whereas the
        ''' library's marks the visible part and scrolls the editor when clicked.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If targetBox Is Nothing Then Exit Sub
            e.Graphics.ScaleTransform(0.2F, 0.2F)
            Using brush As New SolidBrush(ForeColor)
                e.Graphics.DrawString(targetBox.Text, targetBox.Font, brush, 0, 0)
            End Using
        End Sub
    End Class
End Namespace
