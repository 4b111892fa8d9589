Public Class frmAnyDesk
    Private Const msServiceName As String = "AnyDesk"

    Private Sub frmAnyDesk_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowState()
    End Sub

    Private Sub ShowState()
        If ServiceIsRunning(msServiceName) Then
            lblState.Text = "The AnyDesk service is running."
        Else
            lblState.Text = "The AnyDesk service is not running."
        End If
    End Sub

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        Me.Cursor = Cursors.WaitCursor
        ServiceControl(msServiceName, ServiceFunction_enum.Start_e, Me)
        Me.Cursor = Cursors.Default
        ShowState()
    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        Me.Cursor = Cursors.WaitCursor
        ServiceControl(msServiceName, ServiceFunction_enum.Stop_e, Me)
        Me.Cursor = Cursors.Default
        ShowState()
    End Sub
End Class
