Partial Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tb45 As TextBox
    Friend WithEvents Tb44 As TextBox
    Friend WithEvents Tb43 As TextBox
    Friend WithEvents Tb42 As TextBox
    Friend WithEvents Tb41 As TextBox
    Friend WithEvents Tb40 As TextBox
    Friend WithEvents Lb5 As Label
    Friend WithEvents Lb5059 As Label
    Friend WithEvents LbE5 As Label
    Friend WithEvents Lb59 As Label
    Friend WithEvents Lb58 As Label
    Friend WithEvents Lb57 As Label
    Friend WithEvents Lb56 As Label
    Friend WithEvents Lb55 As Label
    Friend WithEvents Lb54 As Label
    Friend WithEvents Lb53 As Label
    Friend WithEvents Lb52 As Label
    Friend WithEvents Lb51 As Label
    Friend WithEvents Lb50 As Label
    Friend WithEvents Tb5059 As TextBox
    Friend WithEvents TbE5 As TextBox
    Friend WithEvents Tb59 As TextBox
    Friend WithEvents Tb58 As TextBox
    Friend WithEvents Tb57 As TextBox
    Friend WithEvents Tb56 As TextBox
    Friend WithEvents Tb55 As TextBox
    Friend WithEvents Tb54 As TextBox
    Friend WithEvents Tb53 As TextBox
    Friend WithEvents Tb52 As TextBox
    Friend WithEvents Tb51 As TextBox
End Class
