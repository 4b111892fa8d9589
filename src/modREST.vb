''' <summary>
''' Talks to the server named by the RESTServer app setting. RESTCheck probes it. The site functions
''' send SQL with positional values through RunOnServer, which posts a form to the query path and
''' splits the reply into rows. A machine's record is inserted once and then updated by its id,
''' using values read from frmMain's labels, so GetInfo must have filled them. Failures are logged
''' and turned into False or a sentinel id.
''' </summary>
Module modREST
    Private msModuleName As String = "modREST"
    Friend msRESTServer As String = Configuration.ConfigurationManager.AppSettings("RESTServer")

    Public Function RESTCheck(spProtocol As Net.SecurityProtocolType, iTimeout As Integer, iReadWriteTimeout As Integer) As Boolean
        Try
            ' This setting is process-wide, so it applies to every later HTTPS request, not only
            ' this probe.
            Net.ServicePointManager.SecurityProtocol = spProtocol

            'below -1 keeps the default timeouts
            Dim wrRequest As Net.HttpWebRequest = Net.WebRequest.Create(msRESTServer)
            ' A value of exactly -1 means infinite. For example, RESTCheck(p, -1, -2) waits
            ' forever for the response but keeps the default read/write timeout.
            If iTimeout >= -1 Then wrRequest.Timeout = iTimeout
            If iReadWriteTimeout >= -1 Then wrRequest.ReadWriteTimeout = iReadWriteTimeout

            Using wrResponse As Net.HttpWebResponse = wrRequest.GetResponse()
                ' GetResponse throws on error statuses, which sends them to the catch block. Only
                ' a 200 returns True; another success code such as 204 gives False.
                Return wrResponse.StatusCode = Net.HttpStatusCode.OK
            End Using
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RESTCheck", ex.Message, Erl)
            Return False
        End Try
    End Function

    'the server runs the statement with a "p" field for each ? and answers one line a row,
    'columns tab-separated, or the last insert id for a statement without rows
    Private Function RunOnServer(sSQL As String, ParamArray oValues() As Object) As String()
        Dim sBody As String = "sql=" & Uri.EscapeDataString(sSQL)
        For Each oValue As Object In oValues
            ' The repeated p fields keep their order, and that order is what pairs them with the
            ' question marks. For example, the value 42 adds "&p=42".
            sBody &= "&p=" & Uri.EscapeDataString(CStr(oValue))
        Next

        Using wcClient As New Net.WebClient
            wcClient.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            wcClient.Encoding = Text.Encoding.UTF8
            ' The base URL is joined to "query" directly, so RESTServer must end with a slash.
            ' Splitting on LF and dropping empty entries removes the trailing newline; an empty
            ' reply gives a zero-length array. HTTP errors surface as exceptions for the callers
            ' to handle.
            Return wcClient.UploadString(msRESTServer & "query", sBody).Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Public Function GetIDFromServer(ByRef iRec As Long, sSQL As String) As Boolean
        Try
            Dim sRows() As String = RunOnServer(sSQL)
            If sRows.Length = 0 Then
                ' There are three outcomes: no rows gives 0 and False, a readable value gives
                ' True, and any error, including SQL the server refuses, gives -1 and False.
                iRec = 0
                Return False
            End If

            ' Takes the first column of the first row, so a reply starting "17" then a tab gives
            ' 17. A non-numeric cell throws and ends as -1.
            iRec = CLng(sRows(0).Split(vbTab)(0))
            Return True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetIDFromServer", ex.Message, Erl)
            iRec = -1
            Return False
        End Try
    End Function

    Public Function UpdateSite(iRec As Long) As Boolean
        Try
            ' The reply is ignored, so only an exception from RunOnServer yields False.
            RunOnServer("UPDATE `canamon`.`tblanydesk` SET `computername` = ?, `lastreport` = NOW() WHERE `id` = ?", frmMain.lblComputerName.Text, iRec)
            Return True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "UpdateSite", ex.Message, Erl)
            Return False
        End Try
    End Function

    Public Function InsertSite(ByRef iRec As Long) As Boolean
        Try
            ' Spaces in the shown ID are removed before storing, so "123 456 789" is stored as
            ' "123456789". The reply's first line is the new row's id. An empty reply throws on
            ' (0) and returns False with iRec left as it was.
            iRec = CLng(RunOnServer("INSERT INTO `canamon`.`tblanydesk` (`anydeskid`, `computername`, `lastreport`) VALUES (?, ?, NOW())", frmMain.lblAnyDeskID.Text.Replace(" ", ""), frmMain.lblComputerName.Text)(0))
            Return iRec > 0
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "InsertSite", ex.Message, Erl)
            Return False
        End Try
    End Function
End Module
