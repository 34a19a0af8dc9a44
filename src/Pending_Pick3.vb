' PENDING: replaced by the real code of this game.
Public Class ClsAPI_Pick3
    Inherits ClsAPI
    Public Function GetGameOptions() As Boolean
        Return False
    End Function
    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return False
    End Function
End Class
Partial Public Class FrmGame_Pick3
    Private Sub InitializeComponent()
    End Sub
End Class
Public Class FrmResultAnim_Pick3
    Inherits Form
    Public DrawNumber, DrawTime, DrawBonus As String
    Public DrawColor As Color
End Class
Partial Public Class FrmGame_Pick3
    Private Delegate Sub WriteNextDrawLeftTimeDelegate(TimeLeft As String, SetResultValue As Boolean)
    Private Delegate Sub WriteCurrentTimeDelegate(CurrentTime As String)
End Class
