' Animates a draw result. Load starts a background thread that passes ShowResultAnimation to
' PostFrame every 100 ms, along with DrawDigits and DrawTime. Each frame shows random digits until
' AnimationTime reaches 9500, then shows the real digits, stops the thread, holds them for five
' seconds and closes the form. Escape stops the thread and closes the form at any time.
Imports System.Threading.Thread

Public Class FrmResultAnim_Dear

    ''' <summary>
    ''' Indexes 0 to 4 fill the five digit labels, and the thread started in Load reads them, so
    ''' they must be set before the form loads.
    ''' </summary>
    Public DrawDigits(4) As Integer
    Public DrawTime As DateTime

    ''' <summary>
    ''' Milliseconds elapsed. Only the worker loop advances it, and ShowResultAnimation reads it to
    ''' choose random or final digits.
    ''' </summary>
    Private AnimationTime As Integer = 0
    Private AnimationThread As Threading.Thread

    Private Sub FrmResultAnim_Dear_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title_Dear

        If DEBUG_MODE = 0 Then TopMost = True

        LbDrawTime.Text = "Draw Time : " & Format(DrawTime, "hh:mm tt")

        StartProcessShowResultAnimation()

    End Sub

    Private Sub ProcessShowResultAnimation()
        ' The 15000 ms cap ends the loop if no frame reaches the final branch, and a False from
        ' PostFrame ends it sooner.
        While AnimationTime < 15000
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), DrawDigits, DrawTime) Then Exit While
            AnimationTime += 100
            Sleep(100)
        End While
    End Sub
    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New Threading.Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub

    Private Delegate Sub ShowResultAnimationDelegate(digits() As Integer, drawTime As DateTime)
    Public Sub ShowResultAnimation(digits() As Integer, drawTime As DateTime)
        ' Frames posted before the 5-second hold began still arrive during it or once the form is closed.
        If IsDisposed OrElse Not AnimationThread.IsAlive Then Exit Sub
        Refresh()

        ' With 100 ms steps, this is reached after about 95 ticks.
        If AnimationTime >= 9500 Then

            LbDigit1.Text = digits(0).ToString
            LbDigit2.Text = digits(1).ToString
            LbDigit3.Text = digits(2).ToString
            LbDigit4.Text = digits(3).ToString
            LbDigit5.Text = digits(4).ToString

            Refresh()

            ' Errors from stopping or joining the thread are swallowed, so the hold and close
            ' still happen.
            Try
                AnimationThread.Abort()
                AnimationThread.Join()
            Catch ex As Exception

            End Try
            ' Mono puts the painted result on the display only when the messages run.
            Application.DoEvents()

            Sleep(5000)

            Me.Close()
        Else

            ' Rnd is in [0, 1), so this gives a digit from 0 to 9; 0.73 gives 7.
            LbDigit1.Text = CInt(Math.Floor(Rnd() * 10)).ToString
            LbDigit2.Text = CInt(Math.Floor(Rnd() * 10)).ToString
            LbDigit3.Text = CInt(Math.Floor(Rnd() * 10)).ToString
            LbDigit4.Text = CInt(Math.Floor(Rnd() * 10)).ToString
            LbDigit5.Text = CInt(Math.Floor(Rnd() * 10)).ToString

            Refresh()

        End If

    End Sub

    Private Sub FrmResultAnim_Dear_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Try
                AnimationThread.Abort()
            Catch ex As Exception

            End Try

            Me.Close()

        End If
    End Sub
End Class
