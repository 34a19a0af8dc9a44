Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    Friend WithEvents TbHearts04 As System.Windows.Forms.TextBox
    Friend WithEvents PnlClubs As System.Windows.Forms.Panel
    Friend WithEvents LbClubs30 As System.Windows.Forms.Label
    Friend WithEvents LbClubs29 As System.Windows.Forms.Label
    Friend WithEvents LbClubs28 As System.Windows.Forms.Label
    Friend WithEvents LbClubs27 As System.Windows.Forms.Label
    Friend WithEvents LbClubs26 As System.Windows.Forms.Label
    Friend WithEvents LbClubs25 As System.Windows.Forms.Label
    Friend WithEvents TbClubs25 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs24 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs29 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs26 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs27 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs28 As System.Windows.Forms.TextBox
    Friend WithEvents LbClubs24 As System.Windows.Forms.Label
    Friend WithEvents LbClubs23 As System.Windows.Forms.Label
    Friend WithEvents LbClubs22 As System.Windows.Forms.Label
    Friend WithEvents LbClubs21 As System.Windows.Forms.Label
    Friend WithEvents LbClubs20 As System.Windows.Forms.Label
    Friend WithEvents LbClubs19 As System.Windows.Forms.Label
    Friend WithEvents TbClubs19 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs18 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs23 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs20 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs21 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs22 As System.Windows.Forms.TextBox
    Friend WithEvents LbClubs18 As System.Windows.Forms.Label
    Friend WithEvents LbClubs17 As System.Windows.Forms.Label
    Friend WithEvents LbClubs16 As System.Windows.Forms.Label
    Friend WithEvents LbClubs15 As System.Windows.Forms.Label
    Friend WithEvents LbClubs14 As System.Windows.Forms.Label
    Friend WithEvents LbClubs13 As System.Windows.Forms.Label
    Friend WithEvents TbClubs13 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs12 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs17 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs14 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs15 As System.Windows.Forms.TextBox
    Friend WithEvents TbClubs16 As System.Windows.Forms.TextBox
    Friend WithEvents LbClubs12 As System.Windows.Forms.Label
    Friend WithEvents LbClubs11 As System.Windows.Forms.Label
End Class
