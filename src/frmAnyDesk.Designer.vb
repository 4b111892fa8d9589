<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAnyDesk
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblState = New Label()
        Me.cmdStart = New Button()
        Me.cmdStop = New Button()
        Me.SuspendLayout()
        '
        Me.lblState.Location = New Point(12, 9)
        Me.lblState.Size = New Size(244, 23)
        Me.lblState.TextAlign = ContentAlignment.MiddleCenter
        '
        Me.cmdStart.Location = New Point(19, 40)
        Me.cmdStart.Size = New Size(110, 23)
        Me.cmdStart.Text = "Start"
        '
        Me.cmdStop.Location = New Point(139, 40)
        Me.cmdStop.Size = New Size(110, 23)
        Me.cmdStop.Text = "Stop"
        '
        Me.ClientSize = New Size(268, 75)
        Me.Controls.AddRange(New Control() {Me.cmdStart, Me.cmdStop, Me.lblState})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Run AnyDesk"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblState As Label
    Friend WithEvents cmdStart As Button
    Friend WithEvents cmdStop As Button
End Class
