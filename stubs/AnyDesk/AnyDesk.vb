' Stand-in for the AnyDesk client's command line, not the client itself: --get-id prints this
' machine's 9-digit ID, kept in anydesk.id beside it; --set-password stores standard input in
' anydesk.pwd; a start with no argument (as the downloaded installer) is recorded in anydesk.log.
Module AnyDesk
    Sub Main(sArgs As String())
        'the program starts it as "folder\AnyDesk.exe", which Mono keeps as one name
        Dim sFolder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\", "/"))
        Dim sIDFile As String = IO.Path.Combine(sFolder, "anydesk.id")

        Select Case If(sArgs.Length > 0, sArgs(0), "")
            Case "--get-id"
                If Not IO.File.Exists(sIDFile) Then
                    IO.File.WriteAllText(sIDFile, New Random().Next(100000000, 1000000000).ToString)
                End If
                Console.WriteLine(IO.File.ReadAllText(sIDFile))
            Case "--set-password"
                IO.File.WriteAllText(IO.Path.Combine(sFolder, "anydesk.pwd"), Console.In.ReadToEnd)
            Case Else
                IO.File.AppendAllText(IO.Path.Combine(sFolder, "anydesk.log"), Now & " started " & String.Join(" ", sArgs) & vbLf)
        End Select
    End Sub
End Module
