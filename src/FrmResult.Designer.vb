<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmResult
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
        Me.LvResults = New System.Windows.Forms.ListView With {.Name = "LvResults", .View = View.Details, .FullRowSelect = True, .GridLines = True, .Location = New System.Drawing.Point(12, 42), .Size = New System.Drawing.Size(460, 300)}
        Me.LvResults.Columns.Add("Game", 100)
        Me.LvResults.Columns.Add("Draw Time", 100)
        Me.LvResults.Columns.Add("Result", 230)
        Me.LbTotal = New System.Windows.Forms.Label With {.Name = "LbTotal", .Text = "Draws: 0", .Location = New System.Drawing.Point(12, 354), .Size = New System.Drawing.Size(370, 22)}
        Me.BtnClose = New System.Windows.Forms.Button With {.Name = "BtnClose", .Text = "Close", .Location = New System.Drawing.Point(397, 350), .Size = New System.Drawing.Size(75, 28)}
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(484, 390)
        Me.Controls.AddRange({Me.DtpDay, Me.LvResults, Me.LbTotal, Me.BtnClose})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "FrmResult"
        Me.Text = "Result"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents DtpDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents LvResults As System.Windows.Forms.ListView
    Friend WithEvents LbTotal As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
