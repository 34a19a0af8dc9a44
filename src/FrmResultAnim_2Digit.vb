' Shows a draw result screen that flickers random two-digit numbers and a bonus, then settles on
' the real result. Before the form loads, the caller must set the public result fields. On load, a
' worker thread posts a tick about every 100 ms through PostFrame, and each tick runs
' ShowResultAnimation on the UI thread. Once AnimationTime reaches 9500, the real values are
' painted and the worker is stopped. The result is then held for five seconds before the form
' closes, and Escape closes it early.
Imports System
Imports System.Threading
Imports System.Timers
Imports System.Media

Public Class FrmResultAnim_2Digit

    Public DrawNumber As Integer
    ''' <summary>
    ''' For each result string, "X" is shown as is, empty keeps the last random number, and any
    ''' other value must convert with CInt.
    ''' </summary>
    Public DoubleResult As String
    Public ThirdResult As String
    Public FourthResult As String
    Public DrawTime As Date
    Public DrawBonus As Integer

    ''' <summary>
    ''' The worker thread adds to this in milliseconds, and ticks on the UI thread read it to decide
    ''' when to show the real result.
    ''' </summary>
    Private AnimationTime As Integer = 0
    Private AnimationThread As System.Threading.Thread

    Private Sub FrmResultAnim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = ModGlobal_2Digit.Title_2Digit

        If (DEBUG_MODE = 0) Then TopMost = True

        ' "hh" is a 12-hour clock, so 14:05 shows "02:05".
        LbDrawTime.Text = "Draw Time : " + Format(DrawTime, "hh:mm")

        ' A zero bonus is shown and passed on as 1.
        If DrawBonus = 0 Then DrawBonus = 1
        LbDrawBonus.Text = DrawBonus

        StartProcessShowResultAnimation()
    End Sub

    Private Sub ProcessShowResultAnimation()
        ' The 15000 ms cap ends the loop after about 150 posts, even if no tick has closed the
        ' form.
        While AnimationTime < 15000
            ' The current field values are passed on each post, and a False return from PostFrame
            ' stops posting.
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), New Object() {DrawNumber, DoubleResult, ThirdResult, FourthResult, DrawTime, DrawBonus}) Then Exit While
            AnimationTime += 100
            Thread.Sleep(100)
        End While
    End Sub

    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New System.Threading.Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub

    Private Delegate Sub ShowResultAnimationDelegate(ByVal DrawNumber As Integer, ByVal DoubleResult As String, ByVal ThirdResult As String, ByVal FourthResult As String, ByVal DrawTime As Date, ByVal DrawBonus As Integer)
    Public Sub ShowResultAnimation(ByVal DrawNumber As Integer, ByVal DoubleResult As String, ByVal ThirdResult As String, ByVal FourthResult As String, ByVal DrawTime As Date, ByVal DrawBonus As Integer)
        ' Ticks still queued when the hold began or the screen closed (Mono runs them) must not hold it again.
        If IsDisposed OrElse Not AnimationThread.IsAlive Then Exit Sub
        Me.Refresh()

        If Val(LbDrawNum.Text) >= 99 Then
            LbDrawNum.Text = "00"
        End If

        If Val(LbDrawBonus.Text) >= 9 Then
            LbDrawBonus.Text = 0
        End If

        ' Rnd() times 100, floored, gives 0 to 99, and "D2" pads it, so 7 becomes "07".
        LbDrawNum.Text = CInt(Math.Floor(Rnd() * 100)).ToString("D2")

        LbDrawDoubleResult.Text = CInt(Math.Floor(Rnd() * 100)).ToString("D2")


        LbDrawThirdResult.Text = CInt(Math.Floor(Rnd() * 100)).ToString("D2")

        LbDrawFourthResult.Text = CInt(Math.Floor(Rnd() * 100)).ToString("D2")

        ' Rnd() times 9, floored, plus one gives a bonus from 1 to 9.
        LbDrawBonus.Text = CInt(Math.Floor(Rnd() * 9)) + 1
        Me.Refresh()

        ' From 9500 ms on, the caller's values replace the random ones.
        If AnimationTime >= 9500 Then
            LbDrawNum.Text = DrawNumber.ToString("D2")
            If DoubleResult = "X" Then
                LbDrawDoubleResult.Text = "X"
            ElseIf (String.IsNullOrEmpty(DoubleResult) = False) Then
                ' A value of "5" is shown as "05".
                LbDrawDoubleResult.Text = CInt(DoubleResult).ToString("D2")
            End If

            If ThirdResult = "X" Then
                LbDrawThirdResult.Text = "X"
            ElseIf (String.IsNullOrEmpty(ThirdResult) = False) Then
                LbDrawThirdResult.Text = CInt(ThirdResult).ToString("D2")
            End If

            If FourthResult = "X" Then
                LbDrawFourthResult.Text = "X"
            ElseIf (String.IsNullOrEmpty(FourthResult) = False) Then
                LbDrawFourthResult.Text = CInt(FourthResult).ToString("D2")
            End If

            LbDrawBonus.Text = DrawBonus.ToString()
            Me.Refresh()

            ' Errors from stopping the worker are ignored, and Join waits for it to end so no new
            ' ticks are posted during the hold.
            Try
                AnimationThread.Abort()
                AnimationThread.Join()
            Catch ex As Exception
            End Try
            ' Mono puts the painted result on the display only when the messages run.
            Application.DoEvents()
            ' Sleeping blocks the UI thread, which keeps the final result on screen for five
            ' seconds before closing.
            Thread.Sleep(5000)
            Me.Close()
        End If

    End Sub

    Private Sub FrmResultAnim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Try
                ' The worker is stopped so it posts no more ticks to the closed form.
                AnimationThread.Abort()
            Catch ex As Exception
            End Try
            Me.Close()
        End If
    End Sub
End Class
