' PENDING: replaced by the real code of this game.
Public Class ClsAPI_120Digit
    Inherits ClsAPI
    Public Function GetGameOptions() As Boolean
        Return False
    End Function
    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return False
    End Function
End Class
Partial Public Class FrmGame_120Digits
    Private Sub InitializeComponent()
    End Sub
End Class
