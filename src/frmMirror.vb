''' <summary>
''' Shows itself modally and reports whether the user closed it with OK.
''' </summary>
Public Class frmMirror

    Public Function LoadTheForm(frmParent As Form) As Boolean
        Return Me.ShowDialog(frmParent) = DialogResult.OK
    End Function
End Class
