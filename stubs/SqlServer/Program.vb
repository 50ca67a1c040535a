' Stands in for SQL Server: the command line of the server (sqlservr) and of its script mode (sqlcmd).
Module Program

    ''' <summary>
    ''' Server:  SqlServer.exe -port 1433 -data DIR -user sa:PASSWORD [-user name:pw ...]
    ''' Script:  SqlServer.exe -data DIR (-file PATH\EHS_MAP_Data.MDF | -d NAME) -i script.sql
    ''' </summary>
    Function Main(args As String()) As Integer
        Dim port = 1433
        Dim dataDir = "data"
        Dim dataFile As String = Nothing
        Dim dbName As String = Nothing
        Dim scriptPath As String = Nothing
        Dim users As New List(Of String())
        For i = 0 To args.Length - 1 Step 2
            Dim value = If(i + 1 < args.Length, args(i + 1), "")
            Select Case args(i).ToLowerInvariant()
                Case "-port" : port = CInt(value)
                Case "-data" : dataDir = value
                Case "-user" : users.Add(value.Split(New Char() {":"c}, 2))
                Case "-file" : dataFile = value
                Case "-d" : dbName = value
                Case "-i" : scriptPath = value
                Case Else
                    Console.Error.WriteLine("Unknown argument: " & args(i))
                    Return 2
            End Select
        Next

        Dim cat As New Catalog(dataDir)
        For Each u In users
            cat.AddUser(u(0), If(u.Length > 1, u(1), ""))
        Next

        If scriptPath IsNot Nothing Then
            Dim sess As Session
            Try
                If dataFile IsNot Nothing Then
                    sess = Session.ForFile(cat, dataFile)
                Else
                    sess = New Session(cat, If(dbName, "master"))
                End If
            Catch ex As SqlServerException
                Console.WriteLine("Msg " & ex.Number & ": " & ex.Message)
                Return 1
            End Try
            Dim failed = Script.Run(sess, scriptPath)
            sess.Close()
            Return If(failed > 0, 1, 0)
        End If

        Dim server As New TdsServer(cat, port)
        server.Run()
        Return 0
    End Function

End Module
