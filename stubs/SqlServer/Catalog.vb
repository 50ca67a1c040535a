' Stands in for SQL Server: the server's logins and its list of attached databases (what master holds),
' kept in DIR/catalog.txt as name=path lines so that it survives restarts. Shared by all connections.
Public Class Catalog
    Private ReadOnly ListFile As String
    Private ReadOnly Dbs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Users As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(dataDir As String)
        Directory.CreateDirectory(dataDir)
        ListFile = Path.Combine(Path.GetFullPath(dataDir), "catalog.txt")
        If File.Exists(ListFile) Then
            For Each line In File.ReadAllLines(ListFile)
                Dim k = line.IndexOf("="c)
                If k > 0 Then Dbs(line.Substring(0, k)) = line.Substring(k + 1)
            Next
        End If
    End Sub

    Public Sub AddUser(name As String, password As String)
        SyncLock Users
            Users(name) = password
        End SyncLock
    End Sub

    Public Function CheckLogin(user As String, password As String) As Boolean
        Dim pw As String = Nothing
        SyncLock Users
            Return user IsNot Nothing AndAlso Users.TryGetValue(user, pw) AndAlso pw = password
        End SyncLock
    End Function

    ''' <summary>The file of an attached database (Nothing when unknown); canonical gets its name as attached.</summary>
    Friend Function Find(name As String, ByRef canonical As String) As String
        SyncLock Dbs
            For Each kv In Dbs
                If kv.Key.Equals(name, StringComparison.OrdinalIgnoreCase) Then canonical = kv.Key : Return kv.Value
            Next
        End SyncLock
        Return Nothing
    End Function

    Friend Function NameForFile(file As String) As String
        SyncLock Dbs
            Return Dbs.FirstOrDefault(Function(kv) kv.Value = file).Key
        End SyncLock
    End Function

    Friend Function List() As List(Of KeyValuePair(Of String, String))
        SyncLock Dbs
            Return Dbs.ToList()
        End SyncLock
    End Function

    ''' <summary>sp_attach_db: serves the data file under that name from now on.</summary>
    Friend Sub Attach(name As String, file As String)
        Dim full = FullPath(file)
        If Not IO.File.Exists(full) Then Throw New SqlServerException(5120, "Unable to open the physical file """ & file & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        SyncLock Dbs
            If Dbs.ContainsKey(name) OrElse {"master", "tempdb", "model", "msdb"}.Contains(name.ToLowerInvariant()) Then
                Throw New SqlServerException(1801, "Database '" & name & "' already exists. Choose a different database name.")
            End If
            Dbs(name) = full
            IO.File.WriteAllLines(ListFile, Dbs.Select(Function(kv) kv.Key & "=" & kv.Value))
        End SyncLock
    End Sub

    ''' <summary>A path as the program writes it (backslashes, maybe relative) on this machine.</summary>
    Friend Shared Function FullPath(p As String) As String
        Return Path.GetFullPath(p.Replace("\"c, "/"c))
    End Function
End Class
