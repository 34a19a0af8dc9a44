Partial Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

End Class
