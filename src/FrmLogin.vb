' Signs a user in through ClsAPI_2Digit.Login. On success it keeps the password in shared state,
' saves the user id and switches to FrmGame_2Digit. The last used id is read from a public folder
' on load and written back after each successful login. Load must call GetLoginUserId before
' deciding whether to lock the id box, because locking depends on whether an id was restored.
Imports System.IO
Public Class FrmLogin
    Private Sub FrmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Title_2Digit

        If File.Exists("Images/Jlogo.png") Then   ' Load Project Logo
            PbLogo.ImageLocation = "Images/Jlogo.png"
            PbLogo.Load()
        End If

        ' When both images exist the jpg wins, so the png is loaded only if no jpg will replace
        ' it.
        If File.Exists("Images/Hbackground.png") AndAlso Not File.Exists("Images/Hbackground.jpg") Then ' Load Project BackgroundImage
            Me.BackgroundImage = Image.FromFile("Images/Hbackground.png")
        End If
        If File.Exists("Images/Hbackground.jpg") Then ' Load Project BackgroundImage
            Me.BackgroundImage = Image.FromFile("Images/Hbackground.jpg")
        End If


        If DEBUG_MODE = 0 Then   '' Enable for Live
            Me.TopMost = True
        End If

        Call GetLoginUserId()    '' get login id for autocomplete
        ' The id box is locked only when an id was restored and debug is off, so a first-time user
        ' can still type one.
        If TbUserName.Text <> "" And DEBUG_MODE = 0 Then    '' disable id text on form load for autocomplete
            TbUserName.Enabled = False
        End If
    End Sub

    Private Sub BtnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLogin.Click

        Dim clsAPI As New ClsAPI_2Digit

        If NoInternet Then
            MsgBox("Check your Internet", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        ' Disabled while Login runs; it is re-enabled on both the success and failure paths.
        BtnLogin.Enabled = False
        IsLogin = clsAPI.Login(TbUserName.Text, TbPassword.Text)

        If IsLogin Then
            Password = TbPassword.Text
            Call SaveLoginUserId()
            If DEBUG_MODE = 0 Then  '' disable id text after login for autocomplete
                TbUserName.Enabled = False
            End If

            ' The form is hidden rather than closed, because closing would fire FrmLogin_Closed
            ' and show FrmHome over the game.
            FrmGame_2Digit.Show()
            FrmGame_2Digit.Enabled = True
            Me.Hide()
        Else
            MsgBox(clsAPI.GetLastError, MsgBoxStyle.Critical)
        End If
        BtnLogin.Enabled = True

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmLogin_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        FrmHome.Show()
    End Sub

#Region "Save User ID For Next Time"

    Private Sub GetLoginUserId()
        Dim strPath As String = "C:\Users\Public\Jackpot"
        Dim file_name As String = "C:\Users\Public\Jackpot\" & "user_id.txt"

        Dim is_exists As Boolean
        is_exists = My.Computer.FileSystem.DirectoryExists(strPath)
        ' If the folder or file is missing, both boxes stay as they were and focus is not moved.
        If is_exists Then
            If My.Computer.FileSystem.FileExists(file_name) Then
                Dim File_Data As String = My.Computer.FileSystem.ReadAllText(file_name)
                TbUserName.Text = File_Data
                If DEBUG_MODE = 1 Then TbPassword.Text = File_Data
                TbPassword.Select()
            End If
        End If

    End Sub

    Private Sub SaveLoginUserId()

        Dim strPath As String = "C:\Users\Public\Jackpot"
        Dim file_name As String = "C:\Users\Public\Jackpot\" & "user_id.txt"

        Dim is_exists As Boolean
        is_exists = My.Computer.FileSystem.DirectoryExists(strPath)
        If is_exists = False Then
            My.Computer.FileSystem.CreateDirectory(strPath)
        End If
        ' Existence is checked again after creation so the write is attempted only into a folder
        ' that is there; passing False overwrites any earlier id.
        is_exists = My.Computer.FileSystem.DirectoryExists(strPath)
        If is_exists Then
            My.Computer.FileSystem.WriteAllText(file_name, TbUserName.Text, False)
        End If

    End Sub
#End Region

    Private Sub TbPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbPassword.KeyDown
        ' Enter goes through PerformClick, so the same internet and login checks apply as for a
        ' mouse click.
        If e.KeyCode = Keys.Enter Then
            BtnLogin.PerformClick()
        End If
    End Sub

    Private Sub TbUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbUserName.KeyDown
        ' Enter in the id box only moves focus and never submits.
        If e.KeyCode = Keys.Enter Then
            TbPassword.Select()
        End If
    End Sub
End Class
