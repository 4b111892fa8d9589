' Starts and stops Windows services through ServiceController, either locally or on a named
' machine, and reports whether a service is running. ServiceControl builds a controller for the
' named service and acts only when the service is not already in the target state. It then waits
' up to 30 seconds and reads the status again to decide its Boolean result. Exceptions are written
' to the error log with this module's name instead of being thrown, so callers only see False.
' Both public functions dispose their controller in Finally.
Imports System
Imports System.Net.Sockets
Imports System.ServiceProcess
Imports System.Reflection

Module modServices
    Private msModuleName As String = "modServices"
    Enum ServiceFunction_enum
        Start_e
        Stop_e
        Install_e
        UnInstall_e
    End Enum
    ''' <summary>
    ''' Wraps a path in double quotes only when it contains a space, so C:\My App\Svc.exe is quoted
    ''' and C:\App is returned unchanged. Any exception is logged and yields an empty string.
    ''' </summary>
    Private Function DoubleQuoteMyPath(ByVal sPath As String) As String
        Dim sTemp As String = sPath
        Try
            If sPath.Trim.Contains(" ") Then
                sTemp = Chr(34) & sPath & Chr(34)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DoubleQuoteMyPath", ex.Message, Erl())
            Return ""
        End Try
        Return sTemp
    End Function
    ''' <summary>
    ''' This function will control the service
    ''' </summary>
    ''' <param name="CallingForm">Not used</param>
    ''' <returns>Returns true when a service is stopped/started</returns>
    Public Function ServiceControl(ByVal ServiceName As String, ByVal MyFunction As ServiceFunction_enum, ByVal CallingForm As Form, Optional ByVal sMachineName As String = "", Optional ByVal sUserName As String = "", Optional ByVal sPassword As String = "") As Boolean
        ' False stays the result whenever an exception is caught, including a timeout from
        ' WaitForStatus.
        Dim bReturn As Boolean = False
        Dim sc As ServiceController = Nothing
        Try
            Dim sInstallUtil As String = "C:\Windows\Microsoft.NET\Framework\v2.0.50727\InstallUtil.exe"
            Dim sServicePath As String = DoubleQuoteMyPath(My.Application.Info.DirectoryPath & "\" & ServiceName & ".exe")
            Dim sServiceDirectory As String = DoubleQuoteMyPath(My.Application.Info.DirectoryPath)
            ' When this span passes, WaitForStatus throws a TimeoutException, which the Catch
            ' turns into a False result.
            Dim timeOut As TimeSpan = TimeSpan.FromSeconds(30)
            sc = New ServiceController(ServiceName)
            ' With an empty machine name, the controller keeps targeting the local computer.
            If sMachineName <> "" Then
                sc.MachineName = sMachineName
            End If
            Select Case MyFunction
                Case ServiceFunction_enum.Install_e
                Case ServiceFunction_enum.Start_e
                    ' A service that is already running counts as success without calling Start,
                    ' since Start throws on a running service.
                    If sc.Status = ServiceControllerStatus.Running Then
                        bReturn = True
                    Else
                        sc.Start()
                        sc.WaitForStatus(ServiceControllerStatus.Running, timeOut)
                    End If
                    ' Success depends on the status read after the wait, not on Start returning
                    ' without error.
                    If sc.Status = ServiceControllerStatus.Running Then
                        bReturn = True
                    End If
                Case ServiceFunction_enum.Stop_e
                    If sc.Status = ServiceControllerStatus.Stopped Then
                        bReturn = True
                    Else
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, timeOut)
                        ' As with starting, the result comes from the status read after the wait
                        ' for Stopped.
                        If sc.Status = ServiceControllerStatus.Stopped Then
                            bReturn = True
                        End If
                    End If
                Case ServiceFunction_enum.UnInstall_e
            End Select
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ServiceControl", ex.Message, Erl())
        Finally
            ' sc is still Nothing if the constructor threw, so disposal is guarded.
            If sc IsNot Nothing Then
                sc.Dispose()
            End If
        End Try
        Return bReturn
    End Function
    Public Function ServiceIsRunning(ByVal ServiceName As String) As Boolean
        Dim bReturn As Boolean = False
        Dim sc As ServiceController = Nothing
        Try
            sc = New ServiceController(ServiceName)
            ' Any status other than Running yields False, including StartPending or Paused. An
            ' exception from reading the status is logged and also yields False.
            If sc.Status = ServiceControllerStatus.Running Then
                bReturn = True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ServiceControl", ex.Message, Erl())
        Finally
            If sc IsNot Nothing Then
                sc.Dispose()
            End If
            sc = Nothing
        End Try
        Return bReturn
    End Function
End Module
