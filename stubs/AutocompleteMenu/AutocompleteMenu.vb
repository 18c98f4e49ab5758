' Stand-in for the drop-down suggestions library, which no registry here serves; only the members that TorneRex IDE calls.
Namespace AutocompleteMenuNS

    ''' <summary>
    ''' This Colors holds nothing, so the list keeps fixed system colours, while the library's
    ''' Colors sets the menu's fore, back and highlight colours.
    ''' </summary>
    <Serializable>
    Public Class Colors
    End Class

    ' Shows the Items that start with the word before the caret in a list just under it; Enter, Tab or a double click takes one.
    Public Class AutocompleteMenu
        Inherits System.ComponentModel.Component

        Private ReadOnly List As New ListBox With {.Visible = False, .IntegralHeight = False, .BackColor = SystemColors.Window}
        Private WithEvents Timer As New Timer
        Private Target As TextBoxBase
        Private Typed As Char
        Private Chosen As String

        Public Property AppearInterval As Integer = 500
        Public Property Colors As Colors
        Public Property Font As Font = Control.DefaultFont
        ''' <summary>
        ''' ImageList is only stored, so items show no pictures here, unlike the library, which
        ''' draws each item's image from it.
        ''' </summary>
        Public Property ImageList As ImageList
        Public Property Items As String() = {}
        Public Property MaximumSize As Size = New Size(180, 200)
        Public Property MinFragmentLength As Integer = 2
        Public Property SearchPattern As String = "[\w]"
        ''' <summary>
        ''' TargetControlWrapper is never read here: the target is always used as a TextBoxBase,
        ''' while the library reaches other kinds of editor through this wrapper.
        ''' </summary>
        Public Property TargetControlWrapper As Object
        Public Property Enabled As Boolean = True

        Public ReadOnly Property Visible As Boolean
            Get
                Return List.Visible
            End Get
        End Property

        Public Sub New()
            AddHandler List.Click, Sub() Target.Focus()
            AddHandler List.DoubleClick, Sub() Take(List.SelectedItem)
            AddHandler List.LostFocus, AddressOf FocusLost
        End Sub

        Public Sub SetAutocompleteMenu(control As Control, menu As AutocompleteMenu)
            If menu Is Nothing Then Return
            menu.Target = control
            AddHandler control.PreviewKeyDown, AddressOf menu.TargetPreviewKeyDown
            AddHandler control.KeyDown, AddressOf menu.TargetKeyDown
            AddHandler control.KeyPress, AddressOf menu.TargetKeyPress
            AddHandler control.TextChanged, AddressOf menu.TargetTextChanged
            AddHandler control.MouseDown, Sub() menu.HideList()
            AddHandler control.LostFocus, AddressOf menu.FocusLost
        End Sub

        Private Sub TargetPreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
            If List.Visible AndAlso e.KeyCode = Keys.Tab Then e.IsInputKey = True
        End Sub

        ' Enter and Tab hide the list at once but take the item on their character, which Mono may deliver after later keys.
        Private Sub TargetKeyDown(sender As Object, e As KeyEventArgs)
            If Not List.Visible Then Return
            Select Case e.KeyCode
                Case Keys.Up
                    List.SelectedIndex = Math.Max(List.SelectedIndex - 1, 0)
                Case Keys.Down
                    List.SelectedIndex = Math.Min(List.SelectedIndex + 1, List.Items.Count - 1)
                Case Keys.Enter, Keys.Tab
                    Chosen = List.SelectedItem
                    HideList()
                    e.Handled = True
                    Return
                Case Keys.Escape
                    HideList()
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    HideList()
                    Return
                Case Else
                    Return
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        Private Sub TargetKeyPress(sender As Object, e As KeyPressEventArgs)
            If Chosen IsNot Nothing AndAlso (e.KeyChar = vbCr OrElse e.KeyChar = vbTab) Then
                Take(Chosen)
                e.Handled = True
            Else
                Typed = e.KeyChar
            End If
        End Sub

        ' A typed word character shows or updates the list, Backspace updates it; "." keeps it as it is (the caller takes the
        ' item then); any other character hides it.
        Private Sub TargetTextChanged(sender As Object, e As EventArgs)
            If Typed = Nothing Then Return
            If Typed = ChrW(8) AndAlso List.Visible OrElse Text.RegularExpressions.Regex.IsMatch(Typed, SearchPattern) Then
                If List.Visible Then
                    ShowList()
                Else
                    Timer.Stop()
                    Timer.Interval = AppearInterval
                    Timer.Start()
                End If
            ElseIf Typed <> "."c OrElse Not List.Visible Then
                HideList()
            End If
            Typed = Nothing
        End Sub

        Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
            Timer.Stop()
            ShowList()
        End Sub

        Private Function FragmentStart() As Integer
            Dim s = Target.Text, i = Target.SelectionStart
            While i > 0 AndAlso Text.RegularExpressions.Regex.IsMatch(s(i - 1), SearchPattern)
                i -= 1
            End While
            Return i
        End Function

        Private Sub ShowList()
            Dim start = FragmentStart()
            Dim fragment = Target.Text.Substring(start, Target.SelectionStart - start)
            Dim found = Items.Where(Function(s) s.StartsWith(fragment, StringComparison.OrdinalIgnoreCase)).ToArray()
            If Not Enabled OrElse fragment.Length < MinFragmentLength OrElse found.Length = 0 Then
                HideList()
                Return
            End If
            Dim kept = Array.IndexOf(found, List.SelectedItem)
            List.Parent = Target.TopLevelControl
            List.Font = Font
            List.Items.Clear()
            List.Items.AddRange(found)
            List.SelectedIndex = Math.Max(kept, 0)
            Dim width = found.Max(Function(s) TextRenderer.MeasureText(s, Font).Width) + SystemInformation.VerticalScrollBarWidth + 8
            List.Size = New Size(Math.Min(width, MaximumSize.Width), Math.Min(found.Length * List.ItemHeight + 4, MaximumSize.Height))
            Dim caret = Target.PointToScreen(Target.GetPositionFromCharIndex(start))
            List.Location = List.Parent.PointToClient(caret + New Size(0, Target.Font.Height + 2))
            List.BringToFront()
            List.Visible = True
        End Sub

        Private Sub HideList()
            Timer.Stop()
            List.Visible = False
        End Sub

        Private Sub Take(item As String)
            Chosen = Nothing
            Typed = Nothing
            Dim start = FragmentStart()
            Target.Select(start, Target.SelectionStart - start)
            Target.SelectedText = item
            HideList()
            Target.Focus()
        End Sub

        Private Sub FocusLost(sender As Object, e As EventArgs)
            Target.BeginInvoke(New MethodInvoker(Sub() If Not Target.Focused AndAlso Not List.Focused Then HideList()))
        End Sub
    End Class
End Namespace
