' Plays the 120 cards draw as a timed animation and then shows the real result. Load starts a
' worker thread that posts a frame to the UI thread every 100 ms through PostFrame. Each frame
' shows a random number, card and bonus. Once AnimationTime reaches 9500, the frame shows
' DrawNumber, DrawCard and DrawBonus instead, stops the worker, holds the result for five seconds
' and closes. Escape ends it early.
Imports System.Threading
Public Class FrmResultAnim_120Cards

    ''' <summary>
    ''' The caller must set these four fields before Show, since Load reads them.
    ''' </summary>
    Public DrawNumber As Integer ' To be given by the previous form
    Public DrawCard As String
    Public DrawTime As DateTime
    Public DrawBonus As Integer

    'vars
    Public RandomCard As Integer
    ''' <summary>
    ''' Counts milliseconds of animation; only the worker thread adds to it, 100 per posted frame,
    ''' so the real result appears after about 95 frames.
    ''' </summary>
    Private AnimationTime As Integer = 0
    Private AnimationThread As Thread

#Region "Form"
    Private Delegate Sub ShowResultAnimationDelegate(DrawNumber As Integer, DrawCard As String, DrawTime As DateTime, DrawBonus As Integer)

    Private Sub FrmResultAnim_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = Title_120Cards
        If DEBUG_MODE = 0 Then
            TopMost = True
        End If

        LbDrawTime.Text = "Draw Time : " & Format(DrawTime, "HH:mm")
        ' A bonus of 0 is shown, and later revealed, as 1.
        If DrawBonus = 0 Then
            DrawBonus = 1
        End If
        LbDrawBonus.Text = DrawBonus
        StartProcessShowResultAnimation()

    End Sub

    Private Sub ProcessShowResultAnimation()
        ' Caps the loop at 150 frames, and it also ends early when PostFrame returns False.
        While AnimationTime < 15000
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), DrawNumber, DrawCard, DrawTime, DrawBonus) Then Exit While
            AnimationTime += 100
            Thread.Sleep(100)
        End While
    End Sub

    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New Threading.Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub

    Public Sub ShowResultAnimation(DrawNumber As Integer, DrawCard As String, DrawTime As DateTime, DrawBonus As Integer)
        ' Frames still queued when the hold began or the form closed are dropped (Mono runs them).
        If IsDisposed OrElse Not AnimationThread.IsAlive Then Exit Sub

        Refresh()

        If Val(LbDrawNum.Text) >= 99 Then
            LbDrawNum.Text = "00"
        End If
        If Val(LbDrawBonus.Text) >= 9 Then
            LbDrawBonus.Text = 0
        End If

        ' Rnd is in [0,1), so this gives 0 to 99, padded to two digits.
        LbDrawNum.Text = CInt(Math.Floor(Rnd() * 100)).ToString("D2")
        ' Picks 0 to 3 and redraws until the pick differs from the previous one, so the card image
        ' changes on every frame; RandomCard starts at 0, so the first frame never uses index 0.
        Dim IndexRandomCard As Integer = CInt(Math.Floor(Rnd() * 4))

        Do While (IndexRandomCard = RandomCard)
            IndexRandomCard = CInt(Math.Floor(Rnd() * 4))
        Loop

        PbDrawCard.Image = FrmGame_120Cards.ImgLst2.Images.Item(IndexRandomCard)

        RandomCard = IndexRandomCard

        ' Rnd()*9 floored gives 0 to 8, so the bonus shown is 1 to 9.
        LbDrawBonus.Text = CInt(Math.Floor(Rnd() * 9)) + 1

        Refresh()

        ' Runs on the UI thread, where the worker is aborted and joined; Sleep then blocks the UI
        ' for the five-second hold before Close.
        If AnimationTime >= 9500 Then
            LbDrawNum.Text = DrawNumber.ToString("D2")
            PbDrawCard.Image = FrmGame_120Cards.ImgLst2.Images.Item(StrConv(DrawCard, VbStrConv.ProperCase) & ".png")
            LbDrawBonus.Text = DrawBonus.ToString()
            Refresh()
            Try
                AnimationThread.Abort()
                AnimationThread.Join()

            Catch ex As Exception

            End Try
            ' Mono puts the painted result on the display only when the messages run.
            Application.DoEvents()
            Thread.Sleep(5000)

            Close()
        End If
    End Sub

    ''' <summary>
    ''' Escape aborts the worker and closes at once; any exception from Abort is swallowed so the
    ''' form still closes.
    ''' </summary>
    Private Sub FrmResultAnim_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Try
                AnimationThread.Abort()
            Catch ex As Exception

            End Try
            Close()
        End If
    End Sub

#End Region

End Class
