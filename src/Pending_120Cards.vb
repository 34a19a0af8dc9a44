' PENDING: replaced by the real code of this game.
Public Class ClsAPI_120Cards
    Inherits ClsAPI
    Public Function GetGameOptions() As Boolean
        Return False
    End Function
    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return False
    End Function
End Class
Partial Public Class FrmGame_120Cards
    Private Sub InitializeComponent()
    End Sub
End Class
