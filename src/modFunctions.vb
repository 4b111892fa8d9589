''' <summary>
''' Shared helpers built around one log in the temp folder, which WriteToErrorLog also writes
''' through. Besides logging, they wait while the UI stays responsive, check for administrator
''' rights, start processes (elevated through the shell, or with output captured under a timeout),
''' feed the password to AnyDesk's command line, and put a desktop shortcut to this program.
''' SetThePassword reads msPassword and msAnyDeskEXE from modMain, so those must be set first. The
''' launching, password and shortcut helpers log their exceptions and return False or nothing
''' instead of throwing.
''' </summary>
Module modFunctions
    Private msModuleName As String = "modFunctions"

    Public Sub WriteToLog(sText As String)
        Try
            ' Any failure to write, such as a locked file, is swallowed, so logging cannot break
            ' the caller.
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath, "AnyDeskSupport.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sText & vbCrLf)
        Catch ex As Exception
            'nowhere left to log to
        End Try
    End Sub

    Public Sub WriteToErrorLog(sModule As String, sProcedure As String, sMessage As String, iLine As Integer)
        ' Error lines take the same path as WriteToLog, so they land in the same file with the
        ' same timestamp prefix.
        WriteToLog("ERROR in " & sModule & "." & sProcedure & " line " & iLine & ": " & sMessage)
    End Sub

    'waits while the window keeps painting
    Public Sub Wait(iSeconds As Integer)
        ' The deadline is fixed once. With iSeconds zero or negative the loop body never runs, and
        ' Wait(3) makes roughly sixty passes.
        Dim dtEnd As Date = Now.AddSeconds(iSeconds)
        Do While Now < dtEnd
            ' DoEvents can run other event handlers, such as a second button click, while the wait
            ' is still in progress.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Function IAmElevated() As Boolean
        ' Under UAC this is True only in an elevated process, because the Administrators role is
        ' filtered out of a standard token.
        Dim wpUser As New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent)
        Return wpUser.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

    Public Function RunThisElevated(sFile As String, sArguments As String, bWaitForExit As Boolean, bHidden As Boolean) As Boolean
        Try
            'the callers join paths with "\": elsewhere than on Windows the started program would not find its folder
            Dim psiInfo As New ProcessStartInfo(sFile.Replace("\", IO.Path.DirectorySeparatorChar), sArguments) With {.Verb = "runas", .UseShellExecute = True}
            If bHidden Then psiInfo.WindowStyle = ProcessWindowStyle.Hidden

            ' The runas verb through the shell makes Windows ask for elevation. A refused prompt
            ' raises an exception and ends in the False branch.
            Dim pProcess As Process = Process.Start(psiInfo)
            If bWaitForExit Then pProcess.WaitForExit()
            Return True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunThisElevated", ex.Message, Erl)
            Return False
        End Try
    End Function

    Public Function RunMyProcessAndReturnText(sFile As String, sArguments As String, ByRef sText As String, iTimeoutMs As Integer) As Boolean
        Try
            Dim psiInfo As New ProcessStartInfo(sFile, sArguments) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True}
            Using pProcess As Process = Process.Start(psiInfo)
                ' Output is read asynchronously before waiting, because a child that fills the
                ' pipe would block while this thread waits, and neither side would finish.
                Dim tOutput As Task(Of String) = pProcess.StandardOutput.ReadToEndAsync()
                ' On timeout, sText is left unchanged and disposing the handle does not stop the
                ' child.
                If Not pProcess.WaitForExit(iTimeoutMs) Then Return False
                ' Trim drops the trailing newline, so "123456789" followed by CRLF becomes
                ' "123456789".
                sText = tOutput.Result.Trim
            End Using
            Return True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunMyProcessAndReturnText", ex.Message, Erl)
            Return False
        End Try
    End Function

    'AnyDesk's command line takes the new password on its standard input
    Public Sub SetThePassword()
        Try
            ' The password goes through standard input, so it never appears in the process's
            ' command line.
            Dim psiInfo As New ProcessStartInfo(msAnyDeskEXE, "--set-password") With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardInput = True}
            Using pProcess As Process = Process.Start(psiInfo)
                pProcess.StandardInput.Write(msPassword)
                ' Closing the input signals its end. Without it, a child reading to the end would
                ' wait for more input, and the untimed WaitForExit would hang.
                pProcess.StandardInput.Close()
                pProcess.WaitForExit()
            End Using
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetThePassword", ex.Message, Erl)
        End Try
    End Sub

    Public Sub CreateDesktopShortcut(bAllUsers As Boolean)
        Try
            ' bAllUsers picks the public desktop shared by all users, which usually needs
            ' administrator rights to write to, instead of the current user's desktop.
            Dim sFolder As String = Environment.GetFolderPath(If(bAllUsers, Environment.SpecialFolder.CommonDesktopDirectory, Environment.SpecialFolder.DesktopDirectory))
            IO.Directory.CreateDirectory(sFolder)
            IO.File.WriteAllText(IO.Path.Combine(sFolder, My.Application.Info.AssemblyName & ".url"), "[InternetShortcut]" & vbCrLf & "URL=" & New Uri(Application.ExecutablePath).AbsoluteUri & vbCrLf)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "CreateDesktopShortcut", ex.Message, Erl)
        End Try
    End Sub
End Module
