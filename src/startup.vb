''' <summary>
''' Signs the user in by driving an embedded web browser through a login page, or goes straight to
''' the main form when a saved setting says the user is already signed in. The Return key in either
''' text box, or the sign-in button, calls login, which resets sentEnter, starts navigation and
''' locks the inputs. Every page load fills the username and password inputs by id. The first load
''' of an attempt clicks the submit button and sets sentEnter, and the next load reads the page text
''' to decide the outcome. The first command-line argument after the program path is kept in
''' fileCommand.
''' </summary>
Public Class startup
    ''' <summary>
    ''' Holds the first argument after the executable path, and stays empty when the program starts
    ''' with no arguments.
    ''' </summary>
    Public fileCommand As String = ""
    ''' <summary>
    ''' Stays False until the submit button has been clicked for the current attempt, so
    ''' DocumentCompleted can tell the login page load from the result page load.
    ''' </summary>
    Public sentEnter As Boolean = False
    Private Sub startup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Makes these controls children of the picture box so they are drawn inside it.
        Label1.Parent = PictureBox1
        Label2.Parent = PictureBox1
        btnCancel.Parent = PictureBox1
        btnSignUp.Parent = PictureBox1
        btnSignIn.Parent = PictureBox1
        txtUsername.Focus()

        'Get the command of this program starts, this is to get what file was opened
        Dim comArgs() As String = Environment.GetCommandLineArgs()
        ' GetCommandLineArgs puts the executable path at index 0, so a file argument exists only
        ' when there are at least two entries.
        If comArgs.Length >= 2 Then
            fileCommand = comArgs(1)
        End If

        If My.Settings.userSignedIn = True Then
            ' The main form is opened on the timer's tick instead of directly inside Load.
            startIDE.Start()
        End If
    End Sub

    Private Sub login()
        sentEnter = False
        WebBrowser1.Navigate("https://www.portal.example/login")
        MsgBox("Please wait, you are being logged in. This may take a minute.", vbInformation)
        Me.Cursor = Cursors.AppStarting
        ' The inputs stay disabled until the result page load re-enables them, so no second
        ' attempt can start meanwhile.
        btnCancel.Enabled = False
        btnSignIn.Enabled = False
        btnSignUp.Enabled = False
        txtUsername.Enabled = False
        txtPassword.Enabled = False
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Return Then
            login()
        End If
    End Sub

    Private Sub txtUsername_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsername.KeyDown
        If e.KeyCode = Keys.Return Then
            login()
        End If
    End Sub

    Private Sub btnSignIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignIn.Click
        login()

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        'Insert Email
        Dim input As HtmlElementCollection = WebBrowser1.Document.GetElementsByTagName("Input")
        For Each element As HtmlElement In input
            Dim name As String = element.GetAttribute("id").ToString()
            ' The id must match exactly; if no input has it, nothing is filled and no error is
            ' raised.
            If name = "login_form_user_login" Then
                element.SetAttribute("Value", txtUsername.Text)
            End If
        Next

        'Insert Password
        input = WebBrowser1.Document.GetElementsByTagName("Input")
        For Each element As HtmlElement In input
            Dim name As String = element.GetAttribute("id").ToString()
            If name = "login_form_user_pass" Then
                element.SetAttribute("Value", txtPassword.Text)
            End If
        Next

        'Get Button
        If Not sentEnter = True Then
            ' This is set before the click so that the load the click causes takes the Else
            ' branch.
            sentEnter = True
            Dim inputButt As HtmlElementCollection = WebBrowser1.Document.GetElementsByTagName("Button")
            For Each butt As HtmlElement In inputButt
                If (butt.GetAttribute("id").Equals("do_login")) Then
                    butt.InvokeMember("click")
                End If
            Next
        Else
            Me.Cursor = Cursors.Default
            btnCancel.Enabled = True
            btnSignIn.Enabled = True
            btnSignUp.Enabled = True
            txtUsername.Enabled = True
            txtPassword.Enabled = True
            ' "Invalid" is checked first, so a page containing both words counts as a failure, and
            ' a page with neither word is reported as a server problem.
            If WebBrowser1.Document.Body.InnerText.Contains("Invalid") Then
                MsgBox("Username or password is incorrect")
            ElseIf WebBrowser1.Document.Body.InnerText.Contains("Hello") Then 'Important Line. Do not change
                ' Saved so that the next start skips this form through startIDE.
                My.Settings.userSignedIn = True
                My.Settings.Save()
                Me.Hide()
                Form1.Show()
            Else
                MsgBox("We are sorry. TorneRex is having trouble contacting our servers. Please try again later.")
            End If
        End If


    End Sub

    Private Sub startIDE_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startIDE.Tick
        ' The timer is stopped first so the main form is shown only once.
        startIDE.Stop()
        Me.Hide()
        Form1.Show()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSignUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignUp.Click
        Try
            ' The form closes only when Process.Start does not throw; on failure it stays open.
            Process.Start("http://www.portal.example/register")
            Me.Close()
        Catch
            MsgBox("Failed to open http://www.portal.example/register")
        End Try
    End Sub
End Class
