Partial Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lb39 As System.Windows.Forms.Label
    Friend WithEvents Lb38 As System.Windows.Forms.Label
    Friend WithEvents Lb37 As System.Windows.Forms.Label
    Friend WithEvents Lb36 As System.Windows.Forms.Label
    Friend WithEvents TbRed37 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed36 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed41 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed38 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed39 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed40 As System.Windows.Forms.TextBox
    Friend WithEvents Lb35 As System.Windows.Forms.Label
    Friend WithEvents Lb34 As System.Windows.Forms.Label
    Friend WithEvents Lb33 As System.Windows.Forms.Label
    Friend WithEvents Lb32 As System.Windows.Forms.Label
    Friend WithEvents Lb31 As System.Windows.Forms.Label
    Friend WithEvents Lb30 As System.Windows.Forms.Label
    Friend WithEvents TbRed31 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed30 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed35 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed32 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed33 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed34 As System.Windows.Forms.TextBox
    Friend WithEvents LblRed As System.Windows.Forms.Label
    Friend WithEvents ImgLst1 As System.Windows.Forms.ImageList
    Friend WithEvents Lb119 As System.Windows.Forms.Label
    Friend WithEvents Lb118 As System.Windows.Forms.Label
    Friend WithEvents Lb117 As System.Windows.Forms.Label
    Friend WithEvents Lb116 As System.Windows.Forms.Label
    Friend WithEvents Lb115 As System.Windows.Forms.Label
    Friend WithEvents Lb114 As System.Windows.Forms.Label
    Friend WithEvents TbBlack55 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack54 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack59 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack56 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack57 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack58 As System.Windows.Forms.TextBox
    Friend WithEvents Lb113 As System.Windows.Forms.Label
    Friend WithEvents Lb112 As System.Windows.Forms.Label
    Friend WithEvents Lb111 As System.Windows.Forms.Label
    Friend WithEvents Lb110 As System.Windows.Forms.Label
    Friend WithEvents Lb109 As System.Windows.Forms.Label
    Friend WithEvents Lb108 As System.Windows.Forms.Label
End Class
