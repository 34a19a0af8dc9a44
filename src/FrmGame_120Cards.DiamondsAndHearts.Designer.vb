Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbDiamonds11 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds08 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds09 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds10 As System.Windows.Forms.TextBox
    Friend WithEvents LbDiamonds06 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds05 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds04 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds03 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds02 As System.Windows.Forms.Label
    Friend WithEvents LbDiamonds01 As System.Windows.Forms.Label
    Friend WithEvents TbDiamonds01 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds00 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds05 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds02 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds03 As System.Windows.Forms.TextBox
    Friend WithEvents TbDiamonds04 As System.Windows.Forms.TextBox
    Friend WithEvents PnlHearts As System.Windows.Forms.Panel
    Friend WithEvents LbHearts30 As System.Windows.Forms.Label
    Friend WithEvents LbHearts29 As System.Windows.Forms.Label
    Friend WithEvents LbHearts28 As System.Windows.Forms.Label
    Friend WithEvents LbHearts27 As System.Windows.Forms.Label
    Friend WithEvents LbHearts26 As System.Windows.Forms.Label
    Friend WithEvents LbHearts25 As System.Windows.Forms.Label
    Friend WithEvents TbHearts25 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts24 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts29 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts26 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts27 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts28 As System.Windows.Forms.TextBox
    Friend WithEvents LbHearts24 As System.Windows.Forms.Label
    Friend WithEvents LbHearts23 As System.Windows.Forms.Label
    Friend WithEvents LbHearts22 As System.Windows.Forms.Label
    Friend WithEvents LbHearts21 As System.Windows.Forms.Label
    Friend WithEvents LbHearts20 As System.Windows.Forms.Label
    Friend WithEvents LbHearts19 As System.Windows.Forms.Label
    Friend WithEvents TbHearts19 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts18 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts23 As System.Windows.Forms.TextBox
End Class
