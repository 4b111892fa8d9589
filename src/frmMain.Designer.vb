<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblAnyDeskID = New Label()
        Me.lblComputerName = New Label()
        Me.cmdAdministration = New Button()
        Me.SuspendLayout()
        '
        Me.lblAnyDeskID.Font = New Font("Microsoft Sans Serif", 18.0!, FontStyle.Bold)
        Me.lblAnyDeskID.Location = New Point(12, 9)
        Me.lblAnyDeskID.Size = New Size(282, 35)
        Me.lblAnyDeskID.TextAlign = ContentAlignment.MiddleCenter
        '
        Me.lblComputerName.Location = New Point(12, 47)
        Me.lblComputerName.Size = New Size(282, 23)
        Me.lblComputerName.TextAlign = ContentAlignment.MiddleCenter
        '
        Me.cmdAdministration.Location = New Point(84, 76)
        Me.cmdAdministration.Size = New Size(138, 23)
        Me.cmdAdministration.Text = "Administration"
        '
        Me.ClientSize = New Size(306, 111)
        Me.Controls.AddRange(New Control() {Me.cmdAdministration, Me.lblComputerName, Me.lblAnyDeskID})
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "AnyDesk Support"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblAnyDeskID As Label
    Friend WithEvents lblComputerName As Label
    Friend WithEvents cmdAdministration As Button
End Class
