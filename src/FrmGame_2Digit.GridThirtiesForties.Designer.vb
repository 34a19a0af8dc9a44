Partial Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbE3 As TextBox
    Friend WithEvents Tb39 As TextBox
    Friend WithEvents Tb38 As TextBox
    Friend WithEvents Tb37 As TextBox
    Friend WithEvents Tb36 As TextBox
    Friend WithEvents Tb35 As TextBox
    Friend WithEvents Tb34 As TextBox
    Friend WithEvents Tb33 As TextBox
    Friend WithEvents Tb32 As TextBox
    Friend WithEvents Tb31 As TextBox
    Friend WithEvents Tb30 As TextBox
    Friend WithEvents Lb4 As Label
    Friend WithEvents Lb4049 As Label
    Friend WithEvents LbE4 As Label
    Friend WithEvents Lb49 As Label
    Friend WithEvents Lb48 As Label
    Friend WithEvents Lb47 As Label
    Friend WithEvents Lb46 As Label
    Friend WithEvents Lb45 As Label
    Friend WithEvents Lb44 As Label
    Friend WithEvents Lb43 As Label
    Friend WithEvents Lb42 As Label
    Friend WithEvents Lb41 As Label
    Friend WithEvents Lb40 As Label
    Friend WithEvents Tb4049 As TextBox
    Friend WithEvents TbE4 As TextBox
    Friend WithEvents Tb49 As TextBox
    Friend WithEvents Tb48 As TextBox
    Friend WithEvents Tb47 As TextBox
    Friend WithEvents Tb46 As TextBox
End Class
