Partial Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    Friend WithEvents PbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lbNoAnimation As System.Windows.Forms.Label
    Friend WithEvents CkbNoAnimation As System.Windows.Forms.CheckBox
    Friend WithEvents LbPhone As System.Windows.Forms.Label
    Friend WithEvents LbTimeLeftLabel As System.Windows.Forms.Label
    Friend WithEvents LbTimeLeft As System.Windows.Forms.Label
    Friend WithEvents LbTime As System.Windows.Forms.Label
    Friend WithEvents LbDrawTimeLabel As System.Windows.Forms.Label
    Friend WithEvents LbAgentIdLabel As System.Windows.Forms.Label
    Friend WithEvents LbAgentId As System.Windows.Forms.Label
    Friend WithEvents LbAgentName As System.Windows.Forms.Label
    Friend WithEvents BtnBetDetails As System.Windows.Forms.Button
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnResult As System.Windows.Forms.Button
    Friend WithEvents BtnReport As System.Windows.Forms.Button
    Friend WithEvents BtnUpdateResult As System.Windows.Forms.Button
    Friend WithEvents BtnAnyDesk As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents PnlTSN As System.Windows.Forms.Panel
    Friend WithEvents LbEqual As System.Windows.Forms.Label
    Friend WithEvents LbTicket As System.Windows.Forms.Label
    Friend WithEvents LbX As System.Windows.Forms.Label
    Friend WithEvents Lb200 As System.Windows.Forms.Label
    Friend WithEvents LbTSNLabel As System.Windows.Forms.Label
    Friend WithEvents TbTsnResult As System.Windows.Forms.TextBox
    Friend WithEvents TbTSN As System.Windows.Forms.TextBox
    Friend WithEvents BtnLogoDownload As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LbCurrentDraw As System.Windows.Forms.Label
    Friend WithEvents LbWinRs As System.Windows.Forms.Label
    Friend WithEvents LbWinLabel As System.Windows.Forms.Label
    Friend WithEvents LbStardigitRs As System.Windows.Forms.Label
    Friend WithEvents LbStardigitLabel As System.Windows.Forms.Label
    Friend WithEvents Tb00 As System.Windows.Forms.TextBox
    Friend WithEvents Tb01 As System.Windows.Forms.TextBox
    Friend WithEvents Tb02 As System.Windows.Forms.TextBox
    Friend WithEvents Tb03 As System.Windows.Forms.TextBox
    Friend WithEvents Tb04 As System.Windows.Forms.TextBox
    Friend WithEvents Tb05 As System.Windows.Forms.TextBox
    Friend WithEvents Tb06 As System.Windows.Forms.TextBox
    Friend WithEvents Tb07 As System.Windows.Forms.TextBox
    Friend WithEvents Tb08 As System.Windows.Forms.TextBox
End Class
