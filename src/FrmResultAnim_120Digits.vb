' Plays a draw result. Load fills the time and bonus labels and starts a worker thread that posts
' ShowResultAnimation through PostFrame every 100 ms, for at most 15000 ms or until PostFrame
' returns False. Each frame shows a random number, black if even and red if odd, and a random
' bonus. Once 9500 ms have been posted, the real result is shown, the worker is stopped, and the
' form holds the result five seconds before closing. Callers set the public fields before Show.
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging


Public Class FrmResultAnim_120Digits
    Public DrawNumber As Int32
    Public DrawColor As Color
    Public DrawTime As DateTime
    Public DrawBonus As Int32
    Public RandomCard As Integer
    Private Delegate Sub ShowResultAnimationDelegate(ByVal DrawNumber As Integer, ByVal DrawTime As DateTime, ByVal DrawBonus As Integer)
    ''' <summary>
    ''' Milliseconds of frames posted. Only the worker advances it, and the UI thread reads it to
    ''' decide when to stop.
    ''' </summary>
    Private AnimationTime As Int32 = 0

    Private AnimationThread As Thread

    Private Sub FrmResultAnim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title_120Digit
        If DEBUG_MODE = 0 Then Me.TopMost = True

        LbDrawTime.Text = "Draw Time : " & Format(DrawTime, "HH:mm")
        If DrawBonus = 0 Then DrawBonus = 1
        LbDrawBonus.Text = DrawBonus

        StartProcessShowResultAnimation()
    End Sub

    Private Sub ProcessShowResultAnimation()
        Do While AnimationTime < 15000
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), New Object() {DrawNumber, DrawTime, DrawBonus}) Then Exit Do
            AnimationTime += 100
            Thread.Sleep(100)
        Loop
    End Sub

    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New Threading.Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub

    Public Sub ShowResultAnimation(ByVal DrawNumber As Integer, ByVal DrawTime As DateTime, ByVal DrawBonus As Integer)
        ' Frames still queued when the hold began or the form closed are dropped (Mono runs them).
        If IsDisposed OrElse Not AnimationThread.IsAlive Then Exit Sub
        Me.Refresh()
        If Val(LbDrawNum.Text) >= 60 Then LbDrawNum.Text = "00"
        If Val(LbDrawBonus.Text) >= 9 Then LbDrawBonus.Text = 0
        ' Ceiling of Rnd()*60 is 0 to 60, so the shown number runs 01 to 61. Rnd 0.5 gives 30 + 1,
        ' shown as "31" in red.
        LbDrawNum.Text = (CInt(Math.Ceiling(Rnd() * 60)) + 1).ToString("D2")

        Dim Num As Integer = Val(LbDrawNum.Text) Mod 2

        If Num = 0 Then
            LbDrawNum.ForeColor = Color.Black
            PbDrawColor.BackColor = Color.Black

        Else
            LbDrawNum.ForeColor = Color.Red
            PbDrawColor.BackColor = Color.Red
        End If
        ' Floor of Rnd()*9 plus 1 gives a bonus from 1 to 9.
        LbDrawBonus.Text = CInt(Math.Floor(Rnd() * 9)) + 1
        Refresh()

        ' At 100 ms per frame this is reached around the 95th frame. The final color comes from
        ' DrawColor, not from the number's parity.
        If AnimationTime >= 9500 Then
            LbDrawNum.Text = DrawNumber.ToString("D2")
            LbDrawNum.ForeColor = DrawColor

            LbDrawBonus.Text = DrawBonus.ToString()
            PbDrawColor.BackColor = DrawColor
            Me.Refresh()
            Try
                AnimationThread.Abort()
                AnimationThread.Join()
            Catch ex As Exception
            End Try
            ' Mono puts the painted result on the display only when the messages run.
            Application.DoEvents()
            ' Sleep blocks the UI thread, so the result stays up for five seconds with the form
            ' unresponsive.
            Thread.Sleep(5000)
            Me.Close()
        End If

    End Sub

    Private Sub FrmResultAnim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Try
                AnimationThread.Abort()
            Catch ex As Exception
            End Try
            Me.Close()
        End If
    End Sub

End Class
