' Shows a dice draw result. The load handler puts one face image per comma-separated draw value
' onto the dice boxes, then starts a thread that hands ShowResultAnimation to PostFrame so the
' number and bonus labels flicker through random values. Timer1 starts Timer3, which keeps turning
' PictureBox2's image, and later Timer2, which slides PictureBox2, reveals the dice in pairs and
' closes the form. The thread advances AnimationTime, and ShowResultAnimation reads it to stop the
' thread.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading

Public Class FrmResultAnim_Dice
    Private CatImg As Bitmap
    Public DrawNumber As String
    Public DrawTime As Date
    Public DrawBonus As Integer
    Private AnimationTime As Integer = 0
    Private AnimationTimeForTimer As Integer = 0
    Dim AnimationThread As Thread
    Private Delegate Sub ShowResultAnimationDelegate(ByVal DrawNumber As String, ByVal DrawTime As Date, ByVal DrawBonus As Integer)
    Private Sub FrmResultAnim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim y As Integer = 1
        ' Index is draw value minus one, so 1 shows CHIRI and 6 shows PANNA; a value outside 1 to
        ' 6 throws.
        Dim img() As Image = {My.Resources.CHIRI, My.Resources.MUKUT, My.Resources.VOTAY, My.Resources.ETTA, My.Resources.JHANDI, My.Resources.PANNA}
        Dim samplePB As PictureBox
        For Each numstr As String In DrawNumber.Split(","c)
            Dim number As Integer = CInt(numstr)
            ' The y-th value goes to PbDice1, PbDice2 and so on; GetValue(0) throws when no box
            ' with that name exists, so the draw may hold no more values than there are dice
            ' boxes.
            samplePB = CType(Me.Controls.Find("PbDice" & y.ToString(), True).GetValue(0), PictureBox)
            samplePB.BackgroundImage = CType(img.GetValue(number - 1), Image)
            y += 1
        Next
        Me.Text = Title_Dice
        If DEBUG_MODE = 0 Then
            Me.TopMost = True
        End If

        LbDrawTime.Text = "Draw Time : " & Format(DrawTime, "hh:mm")
        If DrawBonus = 0 Then DrawBonus = 1
        LbDrawBonus.Text = CStr(DrawBonus)

        ' Makes PictureBox2's Left and Top relative to PictureBox1, which the positions checked in
        ' Timer2 use.
        PictureBox2.Parent = PictureBox1

        Call StartProcessShowResultAnimation()
    End Sub
    Private Sub ProcessShowResultAnimation()
        ' The 9000 bound allows 90 passes, but ShowResultAnimation aborts the thread once
        ' AnimationTime reaches 3500, around the 36th frame.
        While AnimationTime < 9000
            If Not PostFrame(Me, New ShowResultAnimationDelegate(AddressOf ShowResultAnimation), DrawNumber, DrawTime, DrawBonus) Then Exit While
            AnimationTime += 100
            Thread.Sleep(100) 'wait 100 milliseconds
        End While
    End Sub
    Private Sub StartProcessShowResultAnimation()
        AnimationThread = New Thread(AddressOf ProcessShowResultAnimation)
        AnimationThread.Start()
    End Sub
    Public Sub ShowResultAnimation(ByVal DrawNumber As String, ByVal DrawTime As Date, ByVal DrawBonus As Integer)
        Me.Refresh()
        If Val(LbDrawNum.Text) >= 99 Then LbDrawNum.Text = "00"
        If Val(LbDrawBonus.Text) >= 9 Then LbDrawBonus.Text = CStr(0)

        ' Rnd() is in [0, 1), so this gives 0 to 99; the bonus below gives 1 to 9.
        Dim RndNum As Int16 = CInt(Math.Floor(Rnd() * 100))
        LbDrawNum.Text = RndNum.ToString("D2")

        Dim RndBonus As Int16 = CInt(Math.Floor(Rnd() * 9)) + 1
        LbDrawBonus.Text = CStr(RndBonus)

        Me.Refresh()
        ' From here the labels keep their last random values; any exception from the abort is
        ' ignored.
        If AnimationTime >= 3500 Then
            Me.Refresh()
            Try
                AnimationThread.Abort()
            Catch ex As Exception

            End Try
            Exit Sub
        End If
    End Sub

    Private Sub FrmResultAnim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Try
                AnimationThread.Abort()
            Catch ex As Exception

            End Try
            Me.Close()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        AnimationTimeForTimer += 1
        ' Tick 1 starts the rotation and tick 4 starts the slide; later ticks change nothing.
        If AnimationTimeForTimer = 4 Then
            Timer2.Enabled = True
        End If
        If AnimationTimeForTimer = 1 Then
            Timer3.Enabled = True
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Left stops only on exactly 321, so its start must differ from 321 by a multiple of 16.
        If PictureBox2.Left <> 321 Then
            PictureBox2.Left = PictureBox2.Left + 16
        End If
        If PictureBox2.Top < -20 Then
            PBDice1.Visible = True
            PBDice4.Visible = True
        End If
        If PictureBox2.Top < -100 Then
            PBDice2.Visible = True
            PBDice5.Visible = True
        End If
        If PictureBox2.Top < -180 Then
            PBDice3.Visible = True
            PBDice6.Visible = True
        End If
        ' Top likewise stops only on exactly -448; the final frame then stays for four seconds on
        ' the UI thread before closing.
        If PictureBox2.Top = -448 Then
            Timer2.Enabled = False
            Me.Refresh()
            ' Mono puts the painted frame on the display only when the messages run.
            Application.DoEvents()
            Thread.Sleep(4000) 'Wait for 4000 milliseconds
            Me.Close()
        Else
            PictureBox2.Top = PictureBox2.Top - 16
        End If

    End Sub
    ''' <summary>
    ''' Turns img by angle degrees about its centre into a same-size bitmap, so corners leaving the
    ''' frame are cut off.
    ''' </summary>
    Private Function RotateImage(img As Image, angle As Single) As Bitmap

        Dim bmp As New Bitmap(img.Width, img.Height)
        ' Mono gives a copied bitmap 0 dpi, which SetResolution refuses; the new one keeps its own then.
        If img.HorizontalResolution > 0 Then bmp.SetResolution(img.HorizontalResolution, img.VerticalResolution)
        Using gr = Graphics.FromImage(bmp)
            gr.TranslateTransform(img.Width \ 2, img.Height \ 2)
            gr.RotateTransform(angle)
            gr.TranslateTransform(-img.Width \ 2, -img.Height \ 2)
            gr.DrawImage(img, New PointF(0, 0))
        End Using

        Return bmp

    End Function
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        If AnimationTimeForTimer >= 1 Then
            ' Each tick turns the already-turned image by one more degree, so the turns add up;
            ' the old image is freed only after the new one is shown.
            Dim OldImg As Image = PictureBox2.Image
            If CatImg IsNot Nothing Then CatImg.Dispose()
            CatImg = New Bitmap(OldImg)
            PictureBox2.Image = RotateImage(CatImg, 1)
            OldImg.Dispose()
        End If
    End Sub
End Class
