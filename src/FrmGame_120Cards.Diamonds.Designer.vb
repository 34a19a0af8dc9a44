Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbDiamonds24 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds29 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds26 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds27 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds28 As System.Windows.Forms.TextBox
    Friend WithEvents LbDiamonds24 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds23 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds22 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds21 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds20 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds19 As System.Windows.Forms.Label
    Friend WithEvents TbDiamonds19 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds18 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds23 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds20 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds21 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds22 As System.Windows.Forms.TextBox
    Friend WithEvents LbDiamonds18 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds17 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds16 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds15 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds14 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds13 As System.Windows.Forms.Label
    Friend WithEvents TbDiamonds13 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds12 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds17 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds14 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds15 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds16 As System.Windows.Forms.TextBox
    Friend WithEvents LbDiamonds12 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds11 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds10 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds09 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds08 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds07 As System.Windows.Forms.Label
    Friend WithEvents TbDiamonds07 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds06 As System.Windows.Forms.TextBox

End Class
