<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmReport
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.DtpDay = New System.Windows.Forms.DateTimePicker With {.Name = "DtpDay", .Format = DateTimePickerFormat.Short, .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(120, 22)}
        Me.LbSales = New System.Windows.Forms.Label With {.Name = "LbSales", .Text = "Sales: 0.00", .Location = New System.Drawing.Point(12, 48), .Size = New System.Drawing.Size(260, 22)}
        Me.LbClaims = New System.Windows.Forms.Label With {.Name = "LbClaims", .Text = "Claims: 0.00", .Location = New System.Drawing.Point(12, 74), .Size = New System.Drawing.Size(260, 22)}
        Me.LbNet = New System.Windows.Forms.Label With {.Name = "LbNet", .Text = "Net: 0.00", .Location = New System.Drawing.Point(12, 100), .Size = New System.Drawing.Size(260, 22), .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)}
        Me.BtnClose = New System.Windows.Forms.Button With {.Name = "BtnClose", .Text = "Close", .Location = New System.Drawing.Point(197, 134), .Size = New System.Drawing.Size(75, 28)}
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(284, 174)
        Me.Controls.AddRange({Me.DtpDay, Me.LbSales, Me.LbClaims, Me.LbNet, Me.BtnClose})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "FrmReport"
        Me.Text = "Report"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents DtpDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents LbSales As System.Windows.Forms.Label
    Friend WithEvents LbClaims As System.Windows.Forms.Label
    Friend WithEvents LbNet As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
