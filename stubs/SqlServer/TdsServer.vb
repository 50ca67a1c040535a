' Stands in for SQL Server: the TDS listener on 127.0.0.1, one thread per connection.
Public Class TdsServer
    Private ReadOnly catalog As Catalog
    Private ReadOnly port As Integer

    Public Sub New(catalog As Catalog, port As Integer)
        Me.catalog = catalog
        Me.port = port
    End Sub

    Public Sub Run()
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SqlServer listening on 127.0.0.1:" & port)
        ' Session ids count up from 51 and, unlike SQL Server's, are never reused.
        Dim spid = 51
        Do
            Dim client = listener.AcceptTcpClient()
            Dim connection As New TdsConnection(catalog, client, spid)
            spid += 1
            Dim t As New Thread(AddressOf connection.Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Sub
End Class
