' PENDING (issue 4)
Public Class FrmBetDetail
    Inherits Form
End Class
Public Class FrmResult
    Inherits Form
End Class
Public Class FrmReport
    Inherits Form
End Class
