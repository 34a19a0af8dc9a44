Partial Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbRed23 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed20 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed21 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed22 As System.Windows.Forms.TextBox
    Friend WithEvents Lb17 As System.Windows.Forms.Label
    Friend WithEvents Lb16 As System.Windows.Forms.Label
    Friend WithEvents Lb15 As System.Windows.Forms.Label
    Friend WithEvents Lb14 As System.Windows.Forms.Label
    Friend WithEvents Lb13 As System.Windows.Forms.Label
    Friend WithEvents Lb12 As System.Windows.Forms.Label
    Friend WithEvents TbRed13 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed12 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed17 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed14 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed15 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed16 As System.Windows.Forms.TextBox
    Friend WithEvents Lb11 As System.Windows.Forms.Label
    Friend WithEvents Lb10 As System.Windows.Forms.Label
    Friend WithEvents Lb9 As System.Windows.Forms.Label
    Friend WithEvents Lb8 As System.Windows.Forms.Label
    Friend WithEvents Lb7 As System.Windows.Forms.Label
    Friend WithEvents Lb6 As System.Windows.Forms.Label
    Friend WithEvents TbRed07 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed06 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed11 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed08 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed09 As System.Windows.Forms.TextBox
    Friend WithEvents TbRed10 As System.Windows.Forms.TextBox
    Friend WithEvents Lb5 As System.Windows.Forms.Label
    Friend WithEvents Lb4 As System.Windows.Forms.Label
    Friend WithEvents Lb3 As System.Windows.Forms.Label
    Friend WithEvents Lb2 As System.Windows.Forms.Label
    Friend WithEvents PnlBlack As System.Windows.Forms.Panel
    Friend WithEvents Lb89 As System.Windows.Forms.Label
    Friend WithEvents Lb88 As System.Windows.Forms.Label
    Friend WithEvents Lb87 As System.Windows.Forms.Label
    Friend WithEvents Lb86 As System.Windows.Forms.Label
    Friend WithEvents Lb85 As System.Windows.Forms.Label
    Friend WithEvents Lb84 As System.Windows.Forms.Label
    Friend WithEvents TbBlack25 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack24 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack29 As System.Windows.Forms.TextBox
End Class
