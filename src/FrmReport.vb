''' <summary>
''' Totals this retailer's sales and paid claims for a chosen day (today when it opens), with the net.
''' </summary>
Public Class FrmReport

    Private Sub FrmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ValueChanged shows the day; it does not fire when the picker already holds today.
        If DtpDay.Value = Today Then ShowDay() Else DtpDay.Value = Today
    End Sub

    Private Sub DtpDay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DtpDay.ValueChanged
        ShowDay()
    End Sub

    Private Sub ShowDay()
        Dim API As New ClsAPI
        Dim Sales As Double = 0, Claims As Double = 0
        If Not API.Report(DtpDay.Value, Sales, Claims) Then MsgBox(API.GetLastError(), vbCritical)
        LbSales.Text = "Sales: " & Format(Sales, "0.00")
        LbClaims.Text = "Claims: " & Format(Claims, "0.00")
        LbNet.Text = "Net: " & Format(Sales - Claims, "0.00")
    End Sub

    Private Sub FrmReport_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so Escape closes from any focused control.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
