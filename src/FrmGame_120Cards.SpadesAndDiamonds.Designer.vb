Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbSpades18 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades23 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades20 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades21 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades22 As System.Windows.Forms.TextBox
    Friend WithEvents Lb18 As System.Windows.Forms.Label
    Friend WithEvents Lb17 As System.Windows.Forms.Label
    Friend WithEvents Lb16 As System.Windows.Forms.Label
    Friend WithEvents Lb15 As System.Windows.Forms.Label
    Friend WithEvents Lb14 As System.Windows.Forms.Label
    Friend WithEvents Lb13 As System.Windows.Forms.Label
    Friend WithEvents TbSpades13 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades12 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades17 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades14 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades15 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades16 As System.Windows.Forms.TextBox
    Friend WithEvents Lb11 As System.Windows.Forms.Label
    Friend WithEvents Lb10 As System.Windows.Forms.Label
    Friend WithEvents Lb9 As System.Windows.Forms.Label
    Friend WithEvents Lb8 As System.Windows.Forms.Label
    Friend WithEvents Lb7 As System.Windows.Forms.Label
    Friend WithEvents Lb6 As System.Windows.Forms.Label
    Friend WithEvents TbSpades07 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades06 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades11 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades08 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades09 As System.Windows.Forms.TextBox
    Friend WithEvents TbSpades10 As System.Windows.Forms.TextBox
    Friend WithEvents Lb5 As System.Windows.Forms.Label
    Friend WithEvents Lb4 As System.Windows.Forms.Label
    Friend WithEvents Lb3 As System.Windows.Forms.Label
    Friend WithEvents Lb2 As System.Windows.Forms.Label
    Friend WithEvents PnlDiamonds As System.Windows.Forms.Panel
    Friend WithEvents LbDiamonds30 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds29 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds28 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds27 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds26 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds25 As System.Windows.Forms.Label
    Friend WithEvents TbDiamonds25 As System.Windows.Forms.TextBox
End Class
