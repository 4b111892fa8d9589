Imports System.Data.SqlClient

Public Class frmAdministration
    ''' <summary>
    ''' Module name passed to every WriteToErrorLog call in this form, so each logged error shows
    ''' which form raised it.
    ''' </summary>
    Private msModuleName As String = "frmAdministration"  'use in error logging so we know where the error occured.

    Private Sub cmdSetPassword_Click(sender As Object, e As EventArgs) Handles cmdSetPassword.Click
        Try
            If IAmElevated() Then
                SetStatus("Setting up the password...")

                ' SetThePassword runs only when frmPassword.LoadTheForm returns True; any other
                ' result leaves the password untouched and reports that on the status label.
                If frmPassword.LoadTheForm(msPassword, Me) Then
                    SetThePassword()
                    SetStatus("Password Set.")
                Else
                    SetStatus("Password NOT Set.")
                End If
            Else
                ' Without elevation, the form does not set the password itself but relaunches this
                ' program's own executable through RunThisElevated with the argument SETPASSWORD.
                RunThisElevated(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe", "SETPASSWORD", True, False)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSetPassword_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the label update completes without an exception. Omitting cBackColor
    ''' leaves it as the default Color, which equals Nothing and restores the ButtonFace background.
    ''' </summary>
    Public Function SetStatus(sText As String, Optional cBackColor As Color = Nothing) As Boolean
        Dim bRetVal As Boolean = False

        'make sure we do not have unhadled errors in here
        Try
            lblStatus.Text = sText
            If cBackColor = Nothing Then
                lblStatus.BackColor = System.Drawing.SystemColors.ButtonFace
            Else
                lblStatus.BackColor = cBackColor
            End If

            ' Invalidate plus Refresh repaint the label at once, so the text appears even while a
            ' long synchronous step, such as a blocking Shell or download, holds the UI thread.
            lblStatus.Invalidate()
            Me.Refresh()

            bRetVal = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetStatus", ex.Message, Erl)
        End Try

        Return bRetVal
    End Function

    Private Sub cmdReportToServer_Click(sender As Object, e As EventArgs) Handles cmdReportToServer.Click
        Try
            ReportToZaldatia()
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
        

    End Sub

    ''' <summary>
    ''' Returns the record ID as a string when the site was updated or inserted, and an empty string
    ''' on any failure. Exceptions are caught and logged here, and the cursor is reset in Finally.
    ''' </summary>
    Public Function ReportToZaldatia() As String
        Dim sRetVal As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim bOK As Boolean = False
            ' The value of iRec after GetIDFromServer, UpdateSite or InsertSite becomes the
            ' reported ID and the return value.
            Dim iRec As Long = 0
            Dim sTemp As String = ""

            WriteToLog("Getting AnyDesk ID")
            RunMyProcessAndReturnText(msAnyDeskEXE, "--get-id", sTemp, 216000)
            WriteToLog("Got AnyDesk ID " & sTemp)
            If sTemp.Trim <> "" Then
                ' Groups the returned ID as 3, 3 and the rest, so "123456789" becomes "123 456
                ' 789". Output shorter than six characters makes Substring throw, which lands in
                ' the Catch and reports failure.
                gsAnyDeskID = sTemp.Substring(0, 3) & " " & sTemp.Substring(3, 3) & " " & sTemp.Substring(6)
            End If

            frmMain.GetInfo()


            WriteToLog("Trying to Send to Server")

            If RESTCheck(Net.SecurityProtocolType.SystemDefault, -2, -2) Then
                'get the site from the server if there is one
                If GetIDFromServer(iRec, "SELECT * FROM `canamon`.`tblanydesk` WHERE (`anydeskid` = '" & frmMain.lblAnyDeskID.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "');") Then
                    If UpdateSite(iRec) Then bOK = True
                Else
                    If iRec = 0 Then
                        If InsertSite(iRec) Then bOK = True
                    End If
                End If
            End If

            ' bOK stays False if the REST check fails or the update or insert returns False, and
            ' each of these cases shows the same failure status.
            If bOK Then
                sRetVal = CStr(iRec)
                SetStatus("Reported on ID: " & CStr(iRec))
            Else
                SetStatus("Failed to Report to Server.")
            End If


        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReportToZaldatia", ex.Message, Erl)
            SetStatus("Failed to Report to Server.")
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Return sRetVal
    End Function

    Private Sub cmdMirrorDriver_Click(sender As Object, e As EventArgs) Handles cmdMirrorDriver.Click
        Try

            SetStatus("Installing Mirror Driver...")
            ' The driver steps run only when frmMirror.LoadTheForm returns True. Without
            ' elevation, this program is relaunched with the argument MIRROR instead.
            If frmMirror.LoadTheForm(Me) Then
                If IAmElevated() Then
                    InstallMirrorDriver()
                Else
                    RunThisElevated(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe", "MIRROR", True, False)
                End If
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdMirrorDriver_Click", ex.Message, Erl)
        End Try
    End Sub

    Friend Sub InstallMirrorDriver()
        Try
            Me.Cursor = Cursors.WaitCursor
            SetStatus("Installing Mirror Driver...")

            ' The installer is expected in the same folder as the running executable.
            Dim sFN As String = My.Application.Info.DirectoryPath & "\dfmirage-setup-2.0.301.exe"
            If System.IO.File.Exists(sFN) Then
                ' With Wait set to True, Shell blocks until the installer exits, so the finished
                ' status appears only after installation ends.
                Shell(sFN & " /sp- /verysilent /nocancel /norestart /noicons", AppWinStyle.NormalFocus, True)
                SetStatus("Finished Installing Mirror Driver.")
            Else
                MsgBox("could not find " & sFN)
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "InstallMirrorDriver", ex.Message, Erl)
            SetStatus("Failed to Install Mirror Driver.")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmdRunAnyDesk_Click(sender As Object, e As EventArgs) Handles cmdRunAnyDesk.Click
        frmAnyDesk.ShowDialog(Me)
    End Sub

    Private Sub cmdCreateDesktopIcon_Click(sender As Object, e As EventArgs) Handles cmdCreateDesktopIcon.Click
        Try

            ' Yes passes True to CreateDesktopShortcut for all users, No passes False for the
            ' current desktop, and Cancel does nothing.
            Select Case MsgBox("Yes to create on All Users Desktop or No to create on this desktop only", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    CreateDesktopShortcut(True)
                Case MsgBoxResult.No
                    CreateDesktopShortcut(False)
                Case MsgBoxResult.Cancel
                    'nothing
            End Select


        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdCreateDesktopIcon_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub frmAdministration_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdZaldatiaUpdate_Click(sender As Object, e As EventArgs) Handles cmdZaldatiaUpdate.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            SetStatus("One moment, downloading...", Color.Yellow)

            Dim wcClient As New System.Net.WebClient

            ' save the data to a temporary file
            Dim sTempFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\AnyDesk_Install.exe"

            If IO.File.Exists(sTempFile) Then
                IO.File.Delete(sTempFile)
            End If

            Me.Refresh()

            ' Using disposes the WebClient once DownloadFile returns or throws. A thrown error
            ' skips straight to the Catch, so nothing is executed.
            Using wcClient
                wcClient.DownloadFile("http://downloads.example/zips/Tools/AnyDesk/AnyDesk_Install.exe", sTempFile)
            End Using

            Wait(1)

            SetStatus("Download complete, executing...", Color.Yellow)

            Me.Refresh()


            Dim fiFileTemp As New IO.FileInfo(sTempFile)
            If fiFileTemp.Exists Then
                ' After the installer process starts, the following End statement terminates this
                ' application immediately.
                Process.Start(fiFileTemp.FullName)
                End
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DownloadFromZaldatia", ex.Message, Erl)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAnyDeskUpdate_Click(sender As Object, e As EventArgs) Handles cmdAnyDeskUpdate.Click
        Try
            Dim sTempURL As String = "http://anydesk.com/download"

            ' When already elevated, the URL is opened through the system's default handler.
            If IAmElevated() Then
                Process.Start(sTempURL)
            Else
                Me.WindowState = FormWindowState.Minimized
                ' Reads the default value of the App Paths key to get the browser's executable
                ' path. If the key is missing, OpenSubKey returns Nothing, the GetValue call
                ' throws, and the Catch logs it.
                Dim sTempBrowser As String = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\IEXPLORE.EXE").GetValue("").ToString
                ' The form is minimised first, and then the browser is started elevated with the
                ' URL as its argument.
                RunThisElevated(sTempBrowser, sTempURL, False, False)
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DownloadFromZaldatia", ex.Message, Erl)
        End Try
    End Sub
End Class
