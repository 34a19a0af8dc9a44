' PENDING (issue 3): replaced by the real InitializeComponent.
Partial Public Class FrmGame_2Digit
    Private Sub InitializeComponent()
    End Sub
End Class
