' Stand-in for the maker's REST server and download server, not the servers themselves, on
' HttpListener (port from the first argument, default 8080). POST /query runs the form field
' "sql" on MariaDB with one "p" field for each ? and answers the rows, one a line, columns
' tab-separated, or the last insert id for a statement without rows; 500 and the message on
' error. GET of a path ending in /AnyDesk_Install.exe answers the AnyDesk stand-in beside it,
' any other GET answers "OK". It signs in to MariaDB as the user that stubs/setup makes.
Module Server
    Sub Main(sArgs As String())
        Dim sConnection As String = "Server=localhost;User ID=canamon;Password=canamon;Database=canamon"
        Dim hlListener As New Net.HttpListener
        hlListener.Prefixes.Add("http://+:" & If(sArgs.Length > 0, sArgs(0), "8080") & "/")
        hlListener.Start()

        Do
            Dim hlcContext As Net.HttpListenerContext = hlListener.GetContext()
            Dim bAnswer As Byte() = Text.Encoding.UTF8.GetBytes("OK")
            Try
                If hlcContext.Request.HttpMethod = "POST" Then
                    Dim nvcForm = Web.HttpUtility.ParseQueryString(New IO.StreamReader(hlcContext.Request.InputStream).ReadToEnd)
                    bAnswer = Text.Encoding.UTF8.GetBytes(RunQuery(sConnection, nvcForm("sql"), If(nvcForm.GetValues("p"), New String() {})))
                ElseIf hlcContext.Request.Url.AbsolutePath.EndsWith("/AnyDesk_Install.exe") Then
                    bAnswer = IO.File.ReadAllBytes(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AnyDesk.exe"))
                End If
            Catch ex As Exception
                hlcContext.Response.StatusCode = 500
                bAnswer = Text.Encoding.UTF8.GetBytes(ex.Message)
            End Try
            hlcContext.Response.OutputStream.Write(bAnswer, 0, bAnswer.Length)
            hlcContext.Response.Close()
        Loop
    End Sub

    Function RunQuery(sConnection As String, sSQL As String, sValues As String()) As String
        Using cnDatabase As New MySqlConnection(sConnection)
            cnDatabase.Open()
            Using cmdQuery As New MySqlCommand(sSQL, cnDatabase)
                For Each sValue As String In sValues
                    cmdQuery.Parameters.Add(New MySqlParameter With {.Value = sValue})
                Next

                Dim sbRows As New Text.StringBuilder
                Using rdrRows As MySqlDataReader = cmdQuery.ExecuteReader()
                    If rdrRows.FieldCount = 0 Then Return CStr(cmdQuery.LastInsertedId)
                    Do While rdrRows.Read()
                        Dim oColumns(rdrRows.FieldCount - 1) As Object
                        rdrRows.GetValues(oColumns)
                        sbRows.Append(String.Join(vbTab, oColumns)).Append(vbLf)
                    Loop
                End Using
                Return sbRows.ToString
            End Using
        End Using
    End Function
End Module
