Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    Friend WithEvents LbClubs10 As Label
    Friend WithEvents LbClubs09 As Label
    Friend WithEvents LbClubs08 As Label
    Friend WithEvents LbClubs07 As Label
    Friend WithEvents TbClubs07 As TextBox
    Friend WithEvents TbClubs06 As TextBox
    Friend WithEvents TbClubs11 As TextBox
    Friend WithEvents TbClubs08 As TextBox
    Friend WithEvents TbClubs09 As TextBox
    Friend WithEvents TbClubs10 As TextBox
    Friend WithEvents LbClubs06 As Label
    Friend WithEvents LbClubs05 As Label
    Friend WithEvents LbClubs04 As Label
    Friend WithEvents LbClubs03 As Label
    Friend WithEvents LbClubs02 As Label
    Friend WithEvents LbClubs01 As Label
    Friend WithEvents TbClubs01 As TextBox
    Friend WithEvents TbClubs00 As TextBox
    Friend WithEvents TbClubs05 As TextBox
    Friend WithEvents TbClubs02 As TextBox
    Friend WithEvents TbClubs03 As TextBox
    Friend WithEvents TbClubs04 As TextBox
    Friend WithEvents TbSpades0005 As TextBox
    Friend WithEvents TbHearts0005 As TextBox
    Friend WithEvents TbHearts0611 As TextBox
    Friend WithEvents TbSpades0611 As TextBox
    Friend WithEvents TbHearts1217 As TextBox
    Friend WithEvents TbSpades1217 As TextBox
    Friend WithEvents TbHearts2429 As TextBox
    Friend WithEvents TbSpades2429 As TextBox
    Friend WithEvents TbHearts1823 As TextBox
    Friend WithEvents TbSpades1823 As TextBox
    Friend WithEvents TbClubs2429 As TextBox
    Friend WithEvents TbDiamonds2429 As TextBox
End Class
