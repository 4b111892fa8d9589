'stubs/setup puts the AnyDesk and mirror installer stand-ins beside this build, as beside the program
Public Class StartTests
    ''' <summary>
    ''' The tests treat the build folder as the program's folder, so files that AnyDesk writes
    ''' beside itself, such as anydesk.id and anydesk.pwd, appear here.
    ''' </summary>
    Public Shared ReadOnly sFolder As String = AppDomain.CurrentDomain.BaseDirectory

    <Fact>
    Public Sub MirrorArgumentRunsTheInstaller()
        Dim sLog As String = IO.Path.Combine(sFolder, "dfmirage-setup.log")
        ' The log is deleted first, so the assertion sees only what this run writes.
        IO.File.Delete(sLog)

        ' The program is run as its own process with the same argument that the elevated re-run
        ' receives, and the test waits for it to exit.
        Process.Start(IO.Path.Combine(sFolder, "AnyDeskSupport.exe"), "MIRROR").WaitForExit()

        ' The installer's recorded arguments must be exactly these silent-install switches.
        Assert.Equal("/sp- /verysilent /nocancel /norestart /noicons", IO.File.ReadAllText(sLog).Trim)
    End Sub
End Class

Public Class PasswordTests
    <Fact>
    Public Sub PasswordReachesAnyDesksStandardInput()
        Dim sFile As String = IO.Path.Combine(StartTests.sFolder, "anydesk.pwd")
        IO.File.Delete(sFile)
        ' Setting the global directly skips the dialog.
        msPassword = "s3cret-1"

        SetThePassword()

        ' The exact string, with no added newline, must come back, which shows it passes through
        ' standard input unchanged.
        Assert.Equal("s3cret-1", IO.File.ReadAllText(sFile))
    End Sub

    <Fact>
    Public Sub DialogRefusesEmptyOrMismatchedPasswordAndCancel()
        Dim frmDialog As New frmPassword
        Dim sMessages As New List(Of String)
        ' Shown fires inside ShowDialog's modal loop, so the clicks can be driven from there while
        ' LoadTheForm is still waiting.
        AddHandler frmDialog.Shown,
            Sub()
                ' There are three tries: empty, mismatched, then matching. A message is recorded
                ' only while DialogResult is still None, so only the two refusals are collected,
                ' and the third click closes the dialog.
                For Each sConfirm As String In {"", "other", "s3cret-1"}
                    frmDialog.txtPassword.Text = If(sConfirm = "", "", "s3cret-1")
                    frmDialog.txtConfirm.Text = sConfirm
                    frmDialog.cmdOK.PerformClick()
                    If frmDialog.DialogResult = DialogResult.None Then sMessages.Add(frmDialog.lblMessage.Text)
                Next
            End Sub
        Dim sPassword As String = ""

        Assert.True(frmDialog.LoadTheForm(sPassword, Nothing))
        Assert.Equal({"Please enter a password.", "The two passwords do not match."}, sMessages)
        Assert.Equal("s3cret-1", sPassword)

        Dim frmCancelled As New frmPassword
        ' Clicking Cancel must close the dialog without OK, so LoadTheForm returns False.
        AddHandler frmCancelled.Shown, Sub() frmCancelled.cmdCancel.PerformClick()
        Assert.False(frmCancelled.LoadTheForm(sPassword, Nothing))
    End Sub
End Class

'needs the stand-in server that stubs/setup starts
Public Class ReportTests
    Private Function CountRows(sWhere As String) As Long
        Dim iCount As Long
        ' COUNT(*) always answers exactly one row, so this returns True with the count as the id.
        ' sWhere is pasted into the SQL as given.
        Assert.True(GetIDFromServer(iCount, "SELECT COUNT(*) FROM `canamon`.`tblanydesk` WHERE " & sWhere))
        Return iCount
    End Function

    <Fact>
    Public Sub ReportInsertsThenUpdatesTheSameRow()
        IO.File.Delete(IO.Path.Combine(StartTests.sFolder, "anydesk.id")) 'a new AnyDesk ID
        Dim frmAdmin As New frmAdministration

        ' Reporting twice with the same ID must insert once and then update that row, so both
        ' calls return the same id.
        Dim sFirst As String = frmAdmin.ReportToZaldatia()
        Dim sSecond As String = frmAdmin.ReportToZaldatia()

        ' The label shows the ID as three space-separated groups of three digits.
        Assert.Matches("^\d{3} \d{3} \d{3}$", AnyDeskSupport.My.MyProject.Forms.frmMain.lblAnyDeskID.Text)
        Assert.True(CLng(sFirst) > 0)
        Assert.Equal(sFirst, sSecond)
        Assert.Equal("Reported on ID: " & sFirst, frmAdmin.lblStatus.Text)
        ' Spaces are stripped for the lookup, matching how InsertSite stores the ID, and exactly
        ' one row must exist.
        Assert.Equal(1, CountRows("`anydeskid` = '" & AnyDeskSupport.My.MyProject.Forms.frmMain.lblAnyDeskID.Text.Replace(" ", "") & "'"))
    End Sub

    <Fact>
    Public Sub ReportFailsWithoutServerOrWithAnUnreadableID()
        Dim iBefore As Long = CountRows("TRUE")
        Dim frmAdmin As New frmAdministration
        Dim sServer As String = msRESTServer
        ' Nothing is expected to answer on port 9, so the report must fail, show the failure
        ' status and add no rows. Finally restores the address so later tests still reach the
        ' server.
        msRESTServer = "http://localhost:9/"
        Try
            Assert.Equal("", frmAdmin.ReportToZaldatia())
        Finally
            msRESTServer = sServer
        End Try

        Assert.Equal("Failed to Report to Server.", frmAdmin.lblStatus.Text)
        Assert.Equal(iBefore, CountRows("TRUE"))

        Dim sIDFile As String = IO.Path.Combine(StartTests.sFolder, "anydesk.id")
        IO.File.WriteAllText(sIDFile, "12345") 'too short to split into three groups
        ' The ID file is deleted even if the assertion fails, so the next report gets a newly
        ' generated ID.
        Dim frmShortID As New frmAdministration
        Try
            Assert.Equal("", frmShortID.ReportToZaldatia())
        Finally
            IO.File.Delete(sIDFile)
        End Try
        Assert.Equal("Failed to Report to Server.", frmShortID.lblStatus.Text)
    End Sub

    <Fact>
    Public Sub RefusedSQLAnswersMinusOne()
        Dim iRec As Long = 0

        ' A missing table makes the server answer with an error. That becomes False with -1, which
        ' is distinct from the 0 given for an empty result.
        Assert.False(GetIDFromServer(iRec, "SELECT * FROM `canamon`.`nosuchtable`"))
        Assert.Equal(-1, iRec)
    End Sub
End Class

Public Class DesktopAndUpdateTests
    <Fact>
    Public Sub ShortcutOnThisUsersDesktopOpensTheProgram()
        Dim sDesktop As String = IO.Path.Combine(IO.Path.GetTempPath, "AnyDeskSupportDesktop")
        ' The test relies on the desktop folder being taken from XDG_DESKTOP_DIR and points it at
        ' a temp folder, so the real desktop is not touched.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", sDesktop)

        CreateDesktopShortcut(False)

        Dim sLines() As String = IO.File.ReadAllLines(IO.Path.Combine(sDesktop, "AnyDeskSupport.url"))
        ' ReadAllLines drops the CRLF endings, so the file must hold exactly these two lines.
        Assert.Equal({"[InternetShortcut]", "URL=" & New Uri(Application.ExecutablePath).AbsoluteUri}, sLines)
    End Sub

    <Fact>
    Public Sub DownloadPageOpensInTheRegisteredBrowser()
        ' The browser path comes from the machine's registered App Paths entry. The log beside the
        ' browser is cleared first.
        Dim sBrowser As String = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\IEXPLORE.EXE").GetValue("").ToString
        Dim sLog As String = IO.Path.Combine(IO.Path.GetDirectoryName(sBrowser), "browser.log")
        IO.File.Delete(sLog)

        ' Waiting for exit means the log is complete when it is read, and the browser is expected
        ' to record the address it was given.
        Assert.True(RunThisElevated(sBrowser, "http://anydesk.com/download", True, False))

        Assert.Equal("http://anydesk.com/download", IO.File.ReadAllText(sLog).Trim)
    End Sub
End Class
