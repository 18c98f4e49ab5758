<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program's forms on one UI thread, as the program does, and answers their modal
' dialogs the way a user would: each dialog that opens takes the next queued answer.
Friend Module UI
    ''' <summary>
    ''' Created on the UI thread; Invoke and BeginInvoke on it run code on that thread.
    ''' </summary>
    Private host As Control
    ''' <summary>
    ''' Modal forms already given an answer, so one showing of a dialog takes one answer.
    ''' </summary>
    Private ReadOnly seen As New HashSet(Of Form)
    ''' <summary>
    ''' Answers for dialogs in the order they open; when empty, Tick answers Cancel.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' Text of each message box shown, in order, for tests to compare.
    ''' </summary>
    Public ReadOnly Said As New List(Of String)

    Public ReadOnly Property Forms As Global.NorneZo.My.MyProject.MyForms
        Get
            Return Global.NorneZo.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Settings As Global.NorneZo.My.MySettings
        Get
            Return Global.NorneZo.My.Settings
        End Get
    End Property

    Public ReadOnly Property Editor As Form1
        Get
            ' The newest visible editor window, or Nothing while none is shown; hidden editors are
            ' skipped.
            Return Application.OpenForms.OfType(Of Form1)().LastOrDefault(Function(f) f.Visible)
        End Get
    End Property

    Public Sub Run(ByVal action As Action)
        ' The UI thread starts on first use, so any helper can be called first.
        If host Is Nothing Then Start()
        Dim failure As Exception = Nothing
        ' The action's exception is caught on the UI thread so its loop keeps running, then thrown
        ' again on the caller's thread with the same message, failing the test there.
        host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Function Read(Of T)(ByVal value As Func(Of T)) As T
        Dim result As T
        ' Runs on the UI thread, where the program's controls are read.
        Run(Sub() result = value())
        Return result
    End Function

    ' Lets the program's own timers and events run until the condition holds.
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        ' Each check runs on the UI thread and the 50 ms sleep leaves that thread free between
        ' checks; on timeout the message lists what the dialogs said.
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Not Read(condition)
            If Now > deadline Then Throw New TimeoutException("Timed out; said: " & String.Join(" | ", Said))
            Thread.Sleep(50)
        End While
    End Sub

    ' Types as the user does, into the focused control of the active window.
    Public Sub Type(ByVal keys As String)
        ' The keys are wrapped in double quotes, so a quote inside them needs a backslash; xdotool
        ' types them with 30 ms between keys.
        Process.Start("xdotool", "type --delay 30 -- """ & keys & """").WaitForExit()
    End Sub

    Public Sub Answer(ByVal result As DialogResult)
        ' Setting DialogResult on a modal form closes it with that result.
        Answers.Enqueue(Sub(f) f.DialogResult = result)
    End Sub

    ' Types a path into Mono's file dialog and presses its Open or Save button.
    Public Sub AnswerFile(ByVal path As String)
        Answers.Enqueue(Sub(f)
                            ' Mono's file dialog form keeps its FileDialog in a private owner
                            ' field, whose name box and button are private fields too.
                            Dim dialog As Object = Field(f, "owner")
                            CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
                            CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                        End Sub)
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        ' Climbs base types until one declares the field, public or not; only instance fields
        ' count, and if none declares it t becomes Nothing and the call throws.
        While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(target)
    End Function

    ' Back to a new start: no forms open, settings at their defaults, signed in.
    Public Sub Reset()
        Run(Sub()
                ' Copied to a list first because disposing a form removes it from OpenForms.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Dispose()
                Next
                Settings.Reset()
                ' Signed in, with the file type registered and update checks off, so a start opens
                ' the editor at once and skips first-start registration.
                Settings.userSignedIn = True
                Settings.isFileAssociated = True
                Settings.checkForUpdates = False
            End Sub)
        ' Cleared after the forms are gone, on the test thread.
        Answers.Clear()
        Said.Clear()
    End Sub

    ' Starts the program at its sign-in window and waits for the editor, with file as the
    ' command line's file.
    Public Function StartEditor(Optional ByVal file As String = "") As Form1
        Run(Sub()
                Forms.startup.Show()
                ' fileCommand is set after Show and still reaches the editor, so the sign-in
                ' window opens the editor later on the UI loop, not within Show.
                Forms.startup.fileCommand = file
            End Sub)
        WaitFor(Function() Editor IsNot Nothing)
        Return Editor
    End Function

    Private Sub Start()
        ' Relative paths such as examples/ resolve against the program's folder.
        Environment.CurrentDirectory = Application.StartupPath
        Dim ready As New ManualResetEvent(False)
        Dim uiThread As New Thread(Sub()
                                       host = New Control()
                                       host.CreateControl()
                                       ' Unhandled exceptions on the UI thread are recorded in
                                       ' Said, so a timeout message shows them.
                                       AddHandler Application.ThreadException, Sub(s, e) Said.Add("ERROR " & e.Exception.ToString())
                                       ' A Windows Forms timer ticks on this thread, also inside a
                                       ' dialog's own modal loop, so dialogs are answered while
                                       ' they block.
                                       Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                                       AddHandler timer.Tick, AddressOf Tick
                                       timer.Start()
                                       ' Signalled before Application.Run; calls posted to host
                                       ' before the loop starts wait and run once it does.
                                       ready.Set()
                                       Application.Run()
                                   End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        ' Background, so the thread does not keep the test process alive.
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' Forms hidden since the last tick are forgotten, so a dialog shown again gets a new
        ' answer.
        seen.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Not seen.Add(f) Then Continue For
            ' MessageBoxForm is Mono's message box, which keeps its text in the private
            ' msgbox_text field.
            If f.GetType().Name = "MessageBoxForm" Then Said.Add(CStr(Field(f, "msgbox_text")))
            Dim respond As Action(Of Form) = If(Answers.Count > 0, Answers.Dequeue(), Sub(d) d.DialogResult = DialogResult.Cancel)
            ' Sent through BeginInvoke so the answer runs after this tick returns, not while
            ' OpenForms is being walked.
            host.BeginInvoke(respond, f)
        Next
    End Sub
End Module
