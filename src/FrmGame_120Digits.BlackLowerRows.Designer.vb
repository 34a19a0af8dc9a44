Partial Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbBlack49 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack48 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack53 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack50 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack51 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack52 As System.Windows.Forms.TextBox
    Friend WithEvents Lb107 As System.Windows.Forms.Label
    Friend WithEvents Lb106 As System.Windows.Forms.Label
    Friend WithEvents Lb105 As System.Windows.Forms.Label
    Friend WithEvents Lb104 As System.Windows.Forms.Label
    Friend WithEvents Lb103 As System.Windows.Forms.Label
    Friend WithEvents Lb102 As System.Windows.Forms.Label
    Friend WithEvents TbBlack43 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack42 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack47 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack44 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack45 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack46 As System.Windows.Forms.TextBox
    Friend WithEvents Lb101 As System.Windows.Forms.Label
    Friend WithEvents Lb100 As System.Windows.Forms.Label
    Friend WithEvents Lb99 As System.Windows.Forms.Label
    Friend WithEvents Lb98 As System.Windows.Forms.Label
    Friend WithEvents Lb97 As System.Windows.Forms.Label
    Friend WithEvents Lb96 As System.Windows.Forms.Label
    Friend WithEvents TbBlack37 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack36 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack41 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack38 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack39 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack40 As System.Windows.Forms.TextBox
    Friend WithEvents Lb95 As System.Windows.Forms.Label
    Friend WithEvents Lb94 As System.Windows.Forms.Label
    Friend WithEvents Lb93 As System.Windows.Forms.Label
    Friend WithEvents Lb92 As System.Windows.Forms.Label
    Friend WithEvents Lb91 As System.Windows.Forms.Label
    Friend WithEvents Lb90 As System.Windows.Forms.Label
    Friend WithEvents TbBlack31 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack30 As System.Windows.Forms.TextBox
End Class
