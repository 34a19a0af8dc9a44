' A sign-in dialog with two modes, chosen by whether an earlier successful login saved an email
' next to the executable: first-time mode asks for an email and a password of any length, and
' returning mode shows the saved email and takes only a six-digit numeric password. DoLogin checks
' the input, locks the buttons, copies the credentials into fields and starts a background thread.
' BackgroundLogin calls the API and passes the result back to the UI thread through BeginInvoke.
' OnLoginDone then either saves the email and closes with OK, or shows an error and unlocks the
' form.
Imports System.Net
Imports System.IO

Public Class FrmLogin_Dear

#Region "Fields"

    ''' <summary>
    ''' Shared by the UI thread and the login thread; its Prp_LastError is read back in OnLoginDone
    ''' after a failed login.
    ''' </summary>
    Private API As New ClsAPI_Dear
    ''' <summary>
    ''' These three fields pass data between threads: DoLogin writes the credentials before the
    ''' thread starts, the thread writes _loginOK, and OnLoginDone reads all three after
    ''' BeginInvoke.
    ''' </summary>
    Private _loginOK As Boolean
    Private _loginEmail As String
    Private _loginPass As String

    ' Saved user — email stored in file next to .exe
    Private _savedEmail As String = ""
    Private ReadOnly SaveFile As String = Path.Combine(Application.StartupPath, "dear_user.txt")

    ' Drag support
    Private _dragging As Boolean = False
    Private _dragStart As Point

#End Region

#Region "Load"

    Private Sub FrmLogin_Dear_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form is kept on top only when DEBUG_MODE is 0.
        If DEBUG_MODE = 0 Then Me.TopMost = True

        LbError.Visible = False

        ' Check if user has logged in before
        _savedEmail = LoadSavedUser()

        ' An empty result means first-time mode, whether the file is missing, unreadable or holds
        ' only whitespace.
        If _savedEmail <> "" Then
            ShowReturningMode()
        Else
            ShowFirstTimeMode()
        End If
    End Sub

    Private Sub FrmLogin_Dear_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Using pen As New Pen(Color.FromArgb(80, 50, 160), 2)
            e.Graphics.DrawRectangle(pen, 1, 1, Me.Width - 2, Me.Height - 2)
        End Using
    End Sub

    Private Sub ShowReturningMode()
        ' Returning user — show saved email, only password/pin needed
        LbSavedUser.Text = _savedEmail
        LbSavedUser.Visible = True
        BtnChangeUser.Visible = True
        LbEmailLabel.Visible = False
        TbEmail.Visible = False
        LbSubtitle.Text = "Welcome back!"
        LbPasswordLabel.Text = "6-Digit Password"
        ' The limit of 6 here, together with the length check in DoLogin, means exactly six
        ' characters are accepted; ShowFirstTimeMode sets 32767 again.
        TbPassword.MaxLength = 6
        TbPassword.Clear()
        TbPassword.Focus()
    End Sub

    Private Sub ShowFirstTimeMode()
        ' First time — show email input
        LbSavedUser.Visible = False
        BtnChangeUser.Visible = False
        LbEmailLabel.Visible = True
        TbEmail.Visible = True
        LbSubtitle.Text = "Terminal Sign In"
        LbPasswordLabel.Text = "Password"
        TbPassword.MaxLength = 32767
        TbEmail.Clear()
        TbPassword.Clear()
        TbEmail.Focus()
    End Sub

#End Region

#Region "File Save / Load"

    Private Function LoadSavedUser() As String
        Try
            If My.Computer.FileSystem.FileExists(SaveFile) Then
                ' Trim drops a trailing newline or spaces, and any read error falls through to
                ' return "".
                Return My.Computer.FileSystem.ReadAllText(SaveFile).Trim()
            End If
        Catch
        End Try
        Return ""
    End Function

    Private Sub SaveUser(email As String)
        Try
            ' False overwrites any earlier email, and failures are swallowed so a successful login
            ' still closes the form.
            My.Computer.FileSystem.WriteAllText(SaveFile, email, False)
        Catch
        End Try
    End Sub

    Private Sub ClearSavedUser()
        Try
            If My.Computer.FileSystem.FileExists(SaveFile) Then
                My.Computer.FileSystem.DeleteFile(SaveFile)
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Drag"

    Private Sub PnlHeader_MouseDown(sender As Object, e As MouseEventArgs) Handles PnlHeader.MouseDown
        _dragging = True
        _dragStart = e.Location
    End Sub

    Private Sub PnlHeader_MouseMove(sender As Object, e As MouseEventArgs) Handles PnlHeader.MouseMove
        If _dragging Then
            ' For example, pressing at (10,5) in the header and moving to (30,8) shifts the form
            ' by (+20,+3); the header moves with the form, so the grab point stays under the
            ' cursor.
            Me.Location = New Point(Me.Left + e.X - _dragStart.X, Me.Top + e.Y - _dragStart.Y)
        End If
    End Sub

    Private Sub PnlHeader_MouseUp(sender As Object, e As MouseEventArgs) Handles PnlHeader.MouseUp
        _dragging = False
    End Sub

#End Region

#Region "Keyboard"

    Private Sub TbEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles TbEmail.KeyDown
        If e.KeyCode = Keys.Enter Then TbPassword.Focus()
    End Sub

    Private Sub TbPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles TbPassword.KeyDown
        ' Checking Enabled stops Enter from starting a second login thread while one is running.
        If e.KeyCode = Keys.Enter AndAlso BtnLogin.Enabled Then DoLogin()
    End Sub

    Private Sub TbPassword_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbPassword.KeyPress
        ' In PIN mode, only allow digits
        If _savedEmail <> "" Then
            ' Control characters such as Backspace still pass, so the PIN can be edited.
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub FrmLogin_Dear_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape AndAlso BtnCancel.Enabled Then
            ' KeyPreview is on, so Escape cancels from any focused control, but not during a sign-in.
            BtnCancel_Click(sender, e)
        End If
    End Sub

#End Region

#Region "Login Flow"

    Private Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click
        DoLogin()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnChangeUser_Click(sender As Object, e As EventArgs) Handles BtnChangeUser.Click
        ' Clear saved user and switch to full login
        ClearSavedUser()
        _savedEmail = ""
        ' ShowFirstTimeMode also clears both text boxes, so no typed PIN carries over.
        ShowFirstTimeMode()
        LbError.Visible = False
    End Sub

    Private Sub DoLogin()
        ' Validate inputs
        If _savedEmail = "" Then
            If TbEmail.Text.Trim() = "" Then
                ShowError("Please enter your email or mobile number.")
                Return
            End If
        End If

        If TbPassword.Text = "" Then
            ShowError("Please enter your password.")
            Return
        End If

        If _savedEmail <> "" AndAlso TbPassword.Text.Length < 6 Then
            ShowError("Please enter all 6 digits.")
            Return
        End If

        ' Both buttons stay disabled until OnLoginDone, which also blocks Escape, because the
        ' form's KeyDown checks BtnCancel.Enabled.
        BtnLogin.Enabled = False
        BtnCancel.Enabled = False
        BtnLogin.Text = "Signing in..."
        LbError.Visible = False

        _loginEmail = If(_savedEmail <> "", _savedEmail, TbEmail.Text.Trim())
        _loginPass = TbPassword.Text

        Dim t As New Threading.Thread(AddressOf BackgroundLogin)
        ' As a background thread it does not keep the process alive if the dialog is closed while
        ' the request is running.
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub BackgroundLogin()
        ' Force TLS 1.2
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        ServicePointManager.Expect100Continue = False

        _loginOK = API.Login(_loginEmail, _loginPass)
        ' Series are fetched on this same thread, and only after a successful login, so the form
        ' closes only once they are loaded.
        If _loginOK Then API.GetSeries()
        ' The result must go back through BeginInvoke because OnLoginDone changes controls, which
        ' belong to the UI thread.
        Me.BeginInvoke(New LoginDoneDelegate(AddressOf OnLoginDone))
    End Sub

    Private Delegate Sub LoginDoneDelegate()

    Private Sub OnLoginDone()
        If _loginOK Then
            ' The email is saved only on success, so the next time the dialog opens it starts in
            ' returning mode.
            SaveUser(_loginEmail)
            ' Dear's receipt names the shop by the retailer's sign-in.
            RetEmail = _loginEmail
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Dim msg As String = API.Prp_LastError
            ' A fallback message is used when the API left no error text.
            If msg = "" Then msg = "Login failed. Please check your credentials."
            ShowError(msg)
            BtnLogin.Enabled = True
            BtnCancel.Enabled = True
            BtnLogin.Text = "LOGIN"
        End If
    End Sub

    Private Sub ShowError(msg As String)
        LbError.Text = msg
        LbError.Visible = True
    End Sub

#End Region

End Class
