''' <summary>
''' Lists this retailer's tickets for a chosen day (today when it opens): game, draw time, barcode
''' and amount, with their count and total.
''' </summary>
Public Class FrmBetDetail

    Private Sub FrmBetDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ValueChanged shows the day; it does not fire when the picker already holds today.
        If DtpDay.Value = Today Then ShowDay() Else DtpDay.Value = Today
    End Sub

    Private Sub DtpDay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DtpDay.ValueChanged
        ShowDay()
    End Sub

    Private Sub ShowDay()
        Dim API As New ClsAPI
        Dim List() As ClsAPI.StructBetDetail = Nothing
        Dim Total As Double = 0
        LvTickets.Items.Clear()
        If Not API.BetDetails(DtpDay.Value, List) Then
            MsgBox(API.GetLastError(), vbCritical)
        Else
            For Each T As ClsAPI.StructBetDetail In List
                LvTickets.Items.Add(New ListViewItem({T.game, T.timeslot, T.barcode, Format(Val(T.amount), "0.00")}))
                Total += Val(T.amount)
            Next
        End If
        LbTotal.Text = "Tickets: " & LvTickets.Items.Count & "   Total: " & Format(Total, "0.00")
    End Sub

    Private Sub FrmBetDetail_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so Escape closes from any focused control.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
