Partial Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbBlack10 As System.Windows.Forms.TextBox
    Friend WithEvents Lb65 As System.Windows.Forms.Label
    Friend WithEvents Lb64 As System.Windows.Forms.Label
    Friend WithEvents Lb63 As System.Windows.Forms.Label
    Friend WithEvents Lb62 As System.Windows.Forms.Label
    Friend WithEvents Lb61 As System.Windows.Forms.Label
    Friend WithEvents Lb60 As System.Windows.Forms.Label
    Friend WithEvents TbBlack01 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack00 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack05 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack02 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack03 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack04 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed0005 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack0005 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack0611 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed0611 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack1217 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed1217 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack2429 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed2429 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack1823 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed1823 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack5459 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed5459 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack4853 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed4853 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack4247 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed4247 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack3641 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed3641 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack3035 As System.Windows.Forms.TextBox
End Class
