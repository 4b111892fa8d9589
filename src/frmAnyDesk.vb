''' <summary>
''' Shows whether the AnyDesk service is running and lets the user start or stop it. One handler
''' serves both buttons and tells them apart by sender. The label is refreshed only after the
''' service call returns.
''' </summary>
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

    Private Sub cmdStartStop_Click(sender As Object, e As EventArgs) Handles cmdStart.Click, cmdStop.Click
        Me.Cursor = Cursors.WaitCursor
        ServiceControl(msServiceName, If(sender Is cmdStart, ServiceFunction_enum.Start_e, ServiceFunction_enum.Stop_e), Me)
        Me.Cursor = Cursors.Default
        ShowState()
    End Sub
End Class
