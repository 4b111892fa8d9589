''' <summary>
''' Entry point. The trimmed, upper-cased command line chooses one of three paths: the password
''' dialog followed by SetThePassword, installing the mirror driver, or the normal main window.
''' </summary>
Module modMain
    Public msPassword As String = ""
    Public msAnyDeskEXE As String = My.Application.Info.DirectoryPath & "\AnyDesk.exe"
    Public gsAnyDeskID As String = ""

    Sub Main()
        Application.EnableVisualStyles()

        'SETPASSWORD and MIRROR are the elevated re-runs that the Administration window starts
        Select Case Command().Trim.ToUpper
            Case "SETPASSWORD"
                ' msPassword is passed ByRef, so a confirmed entry lands in the global that
                ' SetThePassword sends. If the dialog is cancelled, nothing is sent.
                If frmPassword.LoadTheForm(msPassword, Nothing) Then
                    SetThePassword()
                End If
            Case "MIRROR"
                frmAdministration.InstallMirrorDriver()
            Case Else
                Application.Run(frmMain)
        End Select
    End Sub
End Module
