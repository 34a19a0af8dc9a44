Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbHearts20 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts21 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts22 As System.Windows.Forms.TextBox
    Friend WithEvents LbHearts18 As System.Windows.Forms.Label
    Friend WithEvents LbHearts17 As System.Windows.Forms.Label
    Friend WithEvents LbHearts16 As System.Windows.Forms.Label
    Friend WithEvents LbHearts15 As System.Windows.Forms.Label
    Friend WithEvents LbHearts14 As System.Windows.Forms.Label
    Friend WithEvents LbHearts13 As System.Windows.Forms.Label
    Friend WithEvents TbHearts13 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts12 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts17 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts14 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts15 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts16 As System.Windows.Forms.TextBox
    Friend WithEvents LbHearts12 As System.Windows.Forms.Label
    Friend WithEvents LbHearts11 As System.Windows.Forms.Label
    Friend WithEvents LbHearts10 As System.Windows.Forms.Label
    Friend WithEvents LbHearts09 As System.Windows.Forms.Label
    Friend WithEvents LbHearts08 As System.Windows.Forms.Label
    Friend WithEvents LbHearts07 As System.Windows.Forms.Label
    Friend WithEvents TbHearts07 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts06 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts11 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts08 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts09 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts10 As System.Windows.Forms.TextBox
    Friend WithEvents LbHearts06 As System.Windows.Forms.Label
    Friend WithEvents LbHearts05 As System.Windows.Forms.Label
    Friend WithEvents LbHearts04 As System.Windows.Forms.Label
    Friend WithEvents LbHearts03 As System.Windows.Forms.Label
    Friend WithEvents LbHearts02 As System.Windows.Forms.Label
    Friend WithEvents LbHearts01 As System.Windows.Forms.Label
    Friend WithEvents TbHearts01 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts00 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts05 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts02 As System.Windows.Forms.TextBox
    Friend WithEvents TbHearts03 As System.Windows.Forms.TextBox
End Class
