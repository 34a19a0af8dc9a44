''' <summary>
''' Flickers random three-digit numbers every 100 ms, shows the real result from about 9.5 s, holds
''' it 5 s, then closes.
''' </summary>
Public Class FrmResultAnim_Pick3
    Public DrawNumber As Int32
    Public DrawColor As Color
    Public DrawTime As DateTime
    Public DrawBonus As Int32
    Private Delegate Sub ShowResultAnimationDelegate(ByVal DrawNumber As Integer, ByVal DrawTime As DateTime, ByVal DrawBonus As Integer)
    Private AnimationTime As Int32 = 0

    Private AnimationThread As Threading.Thread

    Private Sub FrmResultAnim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title_Pick3
        If DEBUG_MODE = 0 Then Me.TopMost = True

        LbDrawTime.Text = "Draw Time : " & Format(DrawTime, "HH:mm")
        ' A zero bonus is displayed as 1.
        If DrawBonus = 0 Then DrawBonus = 1
        LbDrawBonus.Text = DrawBonus

        StartProcessShowResultAnimation()
    End Sub

    Private Sub ProcessShowResultAnimation()
        Do While AnimationTime < 15000
            ' Each frame is posted to the UI thread from the worker thread.
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), New Object() {DrawNumber, DrawTime, DrawBonus}) Then Exit Do
            AnimationTime += 100
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New Threading.Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub

    Public Sub ShowResultAnimation(ByVal DrawNumber As Integer, ByVal DrawTime As DateTime, ByVal DrawBonus As Integer)
        ' Ticks still queued when the hold began or the screen closed (Mono runs them) must not hold it again.
        If IsDisposed OrElse Not AnimationThread.IsAlive Then Exit Sub
        LbDrawNum.Text = CInt(Math.Floor(Rnd() * 1000)).ToString("D3")
        ' While flickering, even numbers show black and odd numbers red; the final colour is
        ' DrawColor.
        LbDrawNum.ForeColor = If(Val(LbDrawNum.Text) Mod 2 = 0, Color.Black, Color.Red)
        PbDrawColor.BackColor = LbDrawNum.ForeColor
        LbDrawBonus.Text = CInt(Math.Floor(Rnd() * 9)) + 1
        Refresh()

        If AnimationTime >= 9500 Then
            LbDrawNum.Text = DrawNumber.ToString("D3")
            LbDrawNum.ForeColor = DrawColor
            LbDrawBonus.Text = DrawBonus.ToString()
            PbDrawColor.BackColor = DrawColor
            Me.Refresh()
            StopTicks()
            ' Mono puts the painted result on the display only when the messages run.
            Application.DoEvents()
            ' Blocks the UI thread, keeping the final result on screen for 5 s before closing.
            Threading.Thread.Sleep(5000)
            Me.Close()
        End If
    End Sub

    Private Sub StopTicks()
        Try
            AnimationThread.Abort()
            AnimationThread.Join()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FrmResultAnim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape ends the animation early.
        If e.KeyCode = Keys.Escape Then
            StopTicks()
            Me.Close()
        End If
    End Sub

End Class
