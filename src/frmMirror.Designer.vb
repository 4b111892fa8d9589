<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMirror
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdInstall = New Button()
        Me.cmdCancel = New Button()
        Me.SuspendLayout()
        '
        Me.cmdInstall.DialogResult = DialogResult.OK
        Me.cmdInstall.Location = New Point(100, 46)
        Me.cmdInstall.Size = New Size(75, 23)
        Me.cmdInstall.Text = "Install"
        '
        Me.cmdCancel.DialogResult = DialogResult.Cancel
        Me.cmdCancel.Location = New Point(181, 46)
        Me.cmdCancel.Size = New Size(75, 23)
        Me.cmdCancel.Text = "Cancel"
        '
        Me.AcceptButton = Me.cmdInstall
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(268, 81)
        Me.Controls.AddRange(New Control() {Me.cmdInstall, Me.cmdCancel,
            New Label() With {.Text = "The DFMirage mirror driver will be installed.", .Location = New Point(12, 15), .Size = New Size(244, 20)}})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Mirror Driver"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents cmdInstall As Button
    Friend WithEvents cmdCancel As Button
End Class
