''' <summary>
''' Lists the results drawn on a chosen day (today when it opens), by game and draw time.
''' </summary>
Public Class FrmResult

    Private Sub FrmResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ValueChanged shows the day; it does not fire when the picker already holds today.
        If DtpDay.Value = Today Then ShowDay() Else DtpDay.Value = Today
    End Sub

    Private Sub DtpDay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DtpDay.ValueChanged
        ShowDay()
    End Sub

    Private Sub ShowDay()
        Dim API As New ClsAPI
        Dim List() As ClsAPI.StructDayResult = Nothing
        LvResults.Items.Clear()
        If Not API.DayResults(DtpDay.Value, List) Then
            MsgBox(API.GetLastError(), vbCritical)
        Else
            For Each R As ClsAPI.StructDayResult In List
                LvResults.Items.Add(New ListViewItem({R.game, R.timeslot, R.result}))
            Next
        End If
        LbTotal.Text = "Draws: " & LvResults.Items.Count
    End Sub

    Private Sub FrmResult_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so Escape closes from any focused control.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
