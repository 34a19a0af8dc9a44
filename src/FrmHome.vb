Imports System.Net
Imports System.ComponentModel
Imports System.IO

Public Class FrmHome

    ''' <summary>
    ''' Screen size captured in FrmMain_Load just before the switch to 1024x768; BtnQuit_Click and
    ''' Download_Completed put it back only when ResoultionChanged is set.
    ''' </summary>
    Dim OldWidth As UInt32
    Dim OldHeight As UInt32

    ''' <summary>
    ''' Declared WithEvents, but its progress and completion handlers are attached by hand in
    ''' BtnUpdateSoftware_Click rather than through Handles clauses.
    ''' </summary>
    Private WithEvents Updater As New WebClient
    Private ResolutionChanger As New JACKPOT.ResolutionChanger

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Message As String = String.Empty
        ' Outside debug mode the home screen requires 1024x768; if the display cannot provide it,
        ' End stops the process at once, before any taskbar or resolution change has been made.
        If DEBUG_MODE = 0 Then
            If ResolutionChanger.IsDisplayModeSupported(1024, 768, Message) Then
                'Change Resolution
                OldHeight = Screen.PrimaryScreen.Bounds.Height
                OldWidth = Screen.PrimaryScreen.Bounds.Width
                ' The result is kept so quitting or self-updating restores the old size only when
                ' this change actually succeeded.
                ResoultionChanged = ResolutionChanger.SetResolution(1024, 768)
            Else
                MessageBox.Show(("The mode '" _
                                & ("1024" & ("x" _
                                    & ("768" & "' is not supported")))), Title_2Digit, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If
        End If

        'Title
        If DEMO_MODE = -1 Then
            Title_2Digit = ("Jackpot 1.0" & " - " & "DEMO ONLY")
        End If
        Me.Text = Title_2Digit

        'Change Logo
        If System.IO.File.Exists("Images/Jlogo.png") Then
            pbLogo.ImageLocation = "Images/Jlogo.png"
            pbLogo.Load()
        End If

        'Change Background
        If System.IO.File.Exists("Images/Hbackground.png") AndAlso Not IO.File.Exists("Images/Hbackground.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/Hbackground.png")
        End If
        If IO.File.Exists("Images/Hbackground.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/Hbackground.jpg")
        End If

        If DEBUG_MODE = 0 Then
            'Always on Top
            Me.TopMost = True
            'Hide Taskbar
            SetTaskbarVisibility(False)
        End If

        'Delete Old File.exe
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_OLD.exe") Then
            Try
                System.IO.File.Delete(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_OLD.exe")
            Catch ex As Exception
                Debug.Print(ex.ToString)
            End Try
        End If

        ' Show Version
        LblVer.Text = "v1.0" & "." & AppBuildNumber & "." & AppRevision

    End Sub

    Private Sub BtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuit.Click

        'Change Resolution Back
        If ResoultionChanged Then
            ' Restore the display before closing game windows and exiting, so the desktop returns
            ' at its original size.
            ResolutionChanger.SetResolution(OldWidth, OldHeight)
        End If
        'Close Games
        If GAME_2DIGIT_LOADED Then
            ' A start button leaves it disabled, and under Mono a disabled form ignores Close.
            My.Forms.FrmGame_2Digit.Enabled = True
            My.Forms.FrmGame_2Digit.Close()
        End If
        ' Each game form is closed only when its loaded flag is set, so an unopened game form is
        ' not created just to be closed.
        If GAME_DEAR_LOADED = True Then
            My.Forms.FrmGame_Dear.Close()
        End If

        If DEBUG_MODE = 0 Then
            'Show Taskbar 
            SetTaskbarVisibility(True)
        End If

        'Close Application
        Application.Exit()

    End Sub

    Private Sub BtnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect.Click
        'Show Login Form
        My.Forms.FrmLogin.Show()
        ' Hidden rather than closed, so this form and its state stay alive while the login form is
        ' shown.
        Me.Hide()
    End Sub

    Private Sub BtnJackpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnJackpot.Click
        'Show Login Form
        My.Forms.FrmLogin.Show()
        Me.Hide()
    End Sub

    Private Sub BtnUpdateSoftware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdateSoftware.Click
        Dim UpdateLink = My.Settings.UpdateURL
        ' The download lands beside the executable under a separate name, so the running
        ' GAME.bat.exe is not overwritten mid-download.
        Dim UpdateFile = Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_UPDATE.exe"
        Try
            Updater.Headers.Set("User-Agent", "Mozilla/4.0 (compatible; MSIE 8.0)")
            ' Removing before adding keeps one handler of each kind when the button is pressed
            ' again; RemoveHandler on a handler that is not attached does nothing.
            RemoveHandler Updater.DownloadProgressChanged, AddressOf Download_ProgressChanged
            RemoveHandler Updater.DownloadFileCompleted, AddressOf Download_Completed
            AddHandler Updater.DownloadProgressChanged, AddressOf Download_ProgressChanged
            AddHandler Updater.DownloadFileCompleted, AddressOf Download_Completed
            ProgressBar1.Visible = True
            ' Returns immediately and the download runs in the background; a malformed URL, or a
            ' click while a download is still running (WebClient refuses concurrent requests),
            ' throws here and is only printed.
            Updater.DownloadFileAsync(New Uri(UpdateLink), UpdateFile)
        Catch ex As Exception
            Debug.Print(ex.ToString)
        End Try
    End Sub

    Sub Download_ProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs)
        Try
            ' Example: 512 of 2048 bytes gives 0.25 * 100 = 25. When the server sends no length,
            ' TotalBytesToReceive is -1, the value goes negative, the ProgressBar rejects it, and
            ' the catch swallows the error.
            ProgressBar1.Value = CInt(Math.Round((CDbl(e.BytesReceived) / CDbl(e.TotalBytesToReceive)) * 100, 0, MidpointRounding.AwayFromZero))
        Catch ex As Exception
            Debug.Print(ex.ToString)
        End Try
    End Sub

    Public Sub Download_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

        ' Hidden on every outcome, including cancellation and error.
        ProgressBar1.Visible = False

        If e.Cancelled = True Then
            Debug.Print("File download cancelled.")
            Exit Sub
        End If

        If (e.Error IsNot Nothing) Then
            Debug.Print(e.Error.ToString())
            Exit Sub
        End If

        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_UPDATE.exe") Then
            Dim File = New FileInfo(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_UPDATE.exe")
            ' An empty download is ignored, leaving the current executable untouched.
            If File.Length > 0 Then
                ' Here DEBUG_MODE is tested as a Boolean, so any nonzero value counts as debug.
                If DEBUG_MODE Then
                    Debug.Print("Update downloaded")
                End If
                'Rename Current Working Application.exe
                My.Computer.FileSystem.RenameFile(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat.exe", "GAME.bat_OLD.exe")
                'Copy new downloaded 
                My.Computer.FileSystem.CopyFile(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_UPDATE.exe", System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat.exe")
                'Delete New File
                If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_UPDATE.exe") Then
                    System.IO.File.Delete(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat_UPDATE.exe")
                End If
                'Change Resolution Back
                If ResoultionChanged Then
                    ' The restore and taskbar steps repeat BtnQuit_Click's cleanup, because End
                    ' below exits without passing through it.
                    ResolutionChanger.SetResolution(OldWidth, OldHeight)
                End If
                If DEBUG_MODE = 0 Then
                    'Show Taskbar 
                    SetTaskbarVisibility(True)
                End If
                'Start new .exe
                Process.Start(System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "GAME.bat.exe")
                'Exit this one
                End
            End If
        End If

    End Sub

End Class
