<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPassword
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtPassword = New TextBox()
        Me.txtConfirm = New TextBox()
        Me.lblMessage = New Label()
        Me.cmdOK = New Button()
        Me.cmdCancel = New Button()
        Me.SuspendLayout()
        '
        Me.txtPassword.Location = New Point(88, 12)
        Me.txtPassword.Size = New Size(168, 20)
        Me.txtPassword.UseSystemPasswordChar = True
        '
        Me.txtConfirm.Location = New Point(88, 38)
        Me.txtConfirm.Size = New Size(168, 20)
        Me.txtConfirm.UseSystemPasswordChar = True
        '
        Me.lblMessage.ForeColor = Color.Red
        Me.lblMessage.Location = New Point(12, 64)
        Me.lblMessage.Size = New Size(244, 20)
        '
        Me.cmdOK.Location = New Point(100, 84)
        Me.cmdOK.Size = New Size(75, 23)
        Me.cmdOK.Text = "OK"
        '
        Me.cmdCancel.DialogResult = DialogResult.Cancel
        Me.cmdCancel.Location = New Point(181, 84)
        Me.cmdCancel.Size = New Size(75, 23)
        Me.cmdCancel.Text = "Cancel"
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(268, 119)
        Me.Controls.AddRange(New Control() {Me.txtPassword, Me.txtConfirm, Me.cmdOK, Me.cmdCancel, Me.lblMessage,
            New Label() With {.Text = "Password:", .Location = New Point(12, 15), .Size = New Size(70, 20)},
            New Label() With {.Text = "Confirm:", .Location = New Point(12, 41), .Size = New Size(70, 20)}})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "AnyDesk Password"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents txtConfirm As TextBox
    Friend WithEvents lblMessage As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
End Class
