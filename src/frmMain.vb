''' <summary>
''' Main window showing this machine's AnyDesk ID from gsAnyDeskID and the computer name. Its button
''' opens the Administration window modally.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetInfo()
    End Sub

    Public Sub GetInfo()
        lblAnyDeskID.Text = gsAnyDeskID
        lblComputerName.Text = My.Computer.Name
    End Sub

    Private Sub cmdAdministration_Click(sender As Object, e As EventArgs) Handles cmdAdministration.Click
        frmAdministration.ShowDialog(Me)
    End Sub
End Class
