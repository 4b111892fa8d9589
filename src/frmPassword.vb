''' <summary>
''' Password dialog. LoadTheForm clears the fields, shows the form modally and writes sPassword only
''' on OK. cmdOK sets OK only for a non-empty password that matches its confirmation; otherwise it
''' shows why and leaves the dialog open.
''' </summary>
Public Class frmPassword

    Public Function LoadTheForm(ByRef sPassword As String, frmParent As Form) As Boolean
        txtPassword.Text = ""
        txtConfirm.Text = ""
        lblMessage.Text = ""

        If Me.ShowDialog(frmParent) <> DialogResult.OK Then Return False

        sPassword = txtPassword.Text
        Return True
    End Function

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If txtPassword.Text = "" Then
            lblMessage.Text = "Please enter a password."
        ElseIf txtPassword.Text <> txtConfirm.Text Then
            lblMessage.Text = "The two passwords do not match."
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
