Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the SQL Server stand-in on a free port, a fresh EHS_MAP made from the
''' program's script and attached, opened and upgraded by Sub Main's own steps, one thread for all
''' WinForms work, and answers to the program's modal windows.
''' </summary>
Public Module TestEnv

    Public Const SaPassword As String = "Sa_Maps1389"
    Public ReadOnly BinDir As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>Texts of the message boxes shown, and the errors that frm_ST_Err showed.</summary>
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of String)

    Private Server As Process
    Private Port As Integer
    Private ReadOnly Answers As New List(Of Func(Of Form, Boolean))
    Private Work As New BlockingCollection(Of Action)
    Private UiThread As Thread

    ''' <summary>
    ''' Runs the action on the one WinForms thread and hands its failure back. A window that nobody
    ''' answers blocks that thread: after three minutes the test fails and the next gets a new thread.
    ''' </summary>
    Public Sub Ui(ByVal act As Action)
        If Thread.CurrentThread Is UiThread Then act() : Exit Sub
        If UiThread Is Nothing Then
            ' Mono's file dialogs open on the desktop when the folder they showed last is gone, and
            ' then save nothing while the desktop folder is missing.
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
            Dim queue = Work
            UiThread = New Thread(Sub()
                                      For Each a In queue.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            UiThread.IsBackground = True
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
                     AddHandler t.Tick, AddressOf AnswerDialogs
                     t.Start()
                     Try
                         act()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         t.Dispose()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then
            Work.CompleteAdding()
            Work = New BlockingCollection(Of Action)
            UiThread = Nothing
            Throw New TimeoutException("a window of the program was left open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType.Name & " """ & f.Text & """")))
        End If
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The next open modal window of type T gets this answer instead of the default.</summary>
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        Answers.Add(Function(f)
                        If TypeOf f IsNot T Then Return False
                        act(CType(f, T))
                        Return True
                    End Function)
    End Sub

    ''' <summary>
    ''' Answers what blocks the caller: queued answers first; a message box is recorded and
    ''' confirmed, an error window recorded and closed.
    ''' </summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If TypeOf f Is frm_ST_MsgBox Then Messages.Add(CType(f, frm_ST_MsgBox).Label1.Text)
            If TypeOf f Is frm_ST_Err Then Errors.Add(ErrTXT & " | " & ErrObJ.Description)
            Dim handled = False
            For Each a In Answers.ToList
                If a(f) Then Answers.Remove(a) : handled = True : Exit For
            Next
            If handled Then Return
            If TypeOf f Is frm_ST_MsgBox Then
                CType(f, frm_ST_MsgBox).CmdOk_Click(Nothing, Nothing)
            ElseIf TypeOf f Is frm_ST_Err Then
                f.DialogResult = DialogResult.OK
            End If
            Return
        Next
    End Sub

    ''' <summary>Raises a control's event as the mouse or keyboard would (OnClick, OnDoubleClick, OnKeyDown ...).</summary>
    Public Sub Raise(ByVal c As Control, ByVal onEvent As String, Optional ByVal e As EventArgs = Nothing)
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Starts a new stand-in with an empty catalog, so the program attaches its database.</summary>
    Public Sub StartServer()
        If Server Is Nothing Then AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() StopServer()
        StopServer()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Server = Process.Start(Mono("-port " & Port & " -data """ & NewFolder() & """ -user sa:" & SaPassword))
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                End Using
                Exit Sub
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Throw New Exception("the SQL Server stand-in did not start")
    End Sub

    Public Sub StopServer()
        If Server Is Nothing Then Exit Sub
        If Not Server.HasExited Then Server.Kill()
        Server.WaitForExit()
        Server = Nothing
    End Sub

    Private Function Mono(ByVal args As String) As ProcessStartInfo
        Return New ProcessStartInfo("mono", """" & Path.Combine(BinDir, "SqlServer.exe") & """ " & args) With {
            .UseShellExecute = False, .WorkingDirectory = BinDir}
    End Function

    Public Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "maps-tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' A new stand-in and a data file made from the program's script; then Sub Main's steps:
    ''' the setting (Server.ini), the connection (which attaches the file) and the upgrade.
    ''' </summary>
    Public Sub NewDatabase()
        Messages.Clear()
        Answers.Clear()
        Errors.Clear()
        Ui(Sub()
               If Con IsNot Nothing Then Con.Close()
               StartServer()
               Dim folder = NewFolder()
               Dim p = Process.Start(Mono("-file """ & Path.Combine(folder, "EHS_MAP_Data.MDF") & """ -i """ & Path.Combine(BinDir, "EHS_MAP.sql") & """"))
               p.WaitForExit()
               Assert.Equal(0, p.ExitCode)
               Mdl_Dir_LoadDir()
               File.WriteAllText(Dir_Sys & "Server.ini", """127.0.0.1," & Port & """" & vbCrLf & "sa" & vbCrLf &
                                 Mdl_EncryptStr(SaPassword, DB_PasEncript) & vbCrLf & """" & folder & """" & vbCrLf)
               Assert.True(Mdl_Setting_File_Load(), "settings")
               Assert.True(Mdl_DB_Open_First(Con, db_Name, db_Name, "\"), String.Join(" / ", Errors))
               Mdl_Setting_Update_Master()
               Assert.Empty(Errors)
           End Sub)
    End Sub

    ''' <summary>Logs in as the script's user (code 1, password 1234), as frm_Splash does.</summary>
    Public Sub Login(Optional ByVal code As Long = 1, Optional ByVal password As String = "1234")
        Ui(Sub() Assert.True(Mdl_UserCheck(Nothing, code, password)))
    End Sub

    ''' <summary>One value read back through SQL on the program's connection.</summary>
    Public Function Sql(ByVal query As String) As Object
        Dim r As Object = Nothing
        Ui(Sub()
               Using cmd As New SqlClient.SqlCommand(query, Con)
                   r = cmd.ExecuteScalar()
               End Using
           End Sub)
        Return r
    End Function

End Module
