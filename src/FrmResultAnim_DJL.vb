''' <summary>
''' Flickers random codes and numbers every 100 ms, shows the draw's result from about 9.5 s, holds
''' it until 15 s, then closes.
''' </summary>
Public Class FrmResultAnim_DJL
    Public DrawNumber As String
    Public DrawTime As DateTime
    Public DrawBonus As String
    Private Delegate Sub ShowResultAnimationDelegate(ByVal DrawNumber As String, ByVal DrawBonus As String)
    Private AnimationTime As Int32 = 0

    Private AnimationThread As Threading.Thread

    Private Sub FrmResultAnim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title_DJL
        If DEBUG_MODE = 0 Then Me.TopMost = True

        LbDrawTime.Text = "Draw Time : " & Format(DrawTime, "hh:mm tt")

        StartProcessShowResultAnimation()
    End Sub

    Private Sub ProcessShowResultAnimation()
        Do While AnimationTime < 15000
            ' Each frame is posted to the UI thread from this worker thread.
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), New Object() {DrawNumber, DrawBonus}) Then Exit Sub
            AnimationTime += 100
            Threading.Thread.Sleep(100)
        Loop
        Me.BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub

    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New Threading.Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub

    ''' <summary>
    ''' The frames from 9.5 s show the result until the worker closes the form; the UI thread is never
    ''' put to sleep, so Mono paints the result too.
    ''' </summary>
    Public Sub ShowResultAnimation(ByVal DrawNumber As String, ByVal DrawBonus As String)
        If AnimationTime >= 9500 Then
            LbDrawNum.Text = DrawNumber
            LbDrawBonus.Text = DrawBonus
        Else
            LbDrawNum.Text = CInt(Math.Floor(Rnd() * 100000)).ToString("00000")
            LbDrawBonus.Text = "DJ" & Chr(65 + CInt(Math.Floor(Rnd() * 10)))
        End If
        Me.Refresh()
    End Sub

    Private Sub FrmResultAnim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape ends the animation early.
        If e.KeyCode = Keys.Escape Then
            Try
                AnimationThread.Abort()
            Catch ex As Exception
            End Try
            Me.Close()
        End If
    End Sub

End Class
