Partial Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbE7 As System.Windows.Forms.TextBox
    Friend WithEvents Tb79 As System.Windows.Forms.TextBox
    Friend WithEvents Tb78 As System.Windows.Forms.TextBox
    Friend WithEvents Tb77 As System.Windows.Forms.TextBox
    Friend WithEvents Tb76 As System.Windows.Forms.TextBox
    Friend WithEvents Tb75 As System.Windows.Forms.TextBox
    Friend WithEvents Tb74 As System.Windows.Forms.TextBox
    Friend WithEvents Tb73 As System.Windows.Forms.TextBox
    Friend WithEvents Tb72 As System.Windows.Forms.TextBox
    Friend WithEvents Tb71 As System.Windows.Forms.TextBox
    Friend WithEvents Tb70 As System.Windows.Forms.TextBox
    Friend WithEvents Lb8 As System.Windows.Forms.Label
    Friend WithEvents Lb8089 As System.Windows.Forms.Label
    Friend WithEvents LbE8 As System.Windows.Forms.Label
    Friend WithEvents Lb89 As System.Windows.Forms.Label
    Friend WithEvents Lb88 As System.Windows.Forms.Label
    Friend WithEvents Lb87 As System.Windows.Forms.Label
    Friend WithEvents Lb86 As System.Windows.Forms.Label
    Friend WithEvents Lb85 As System.Windows.Forms.Label
    Friend WithEvents Lb84 As System.Windows.Forms.Label
    Friend WithEvents Lb83 As System.Windows.Forms.Label
    Friend WithEvents Lb82 As System.Windows.Forms.Label
    Friend WithEvents Lb81 As System.Windows.Forms.Label
    Friend WithEvents Lb80 As System.Windows.Forms.Label
    Friend WithEvents Tb8089 As System.Windows.Forms.TextBox
    Friend WithEvents TbE8 As System.Windows.Forms.TextBox
    Friend WithEvents Tb89 As System.Windows.Forms.TextBox
    Friend WithEvents Tb88 As System.Windows.Forms.TextBox
    Friend WithEvents Tb87 As System.Windows.Forms.TextBox
    Friend WithEvents Tb86 As System.Windows.Forms.TextBox
End Class
