Imports Mono.Data.Sqlite

Public Class DatabaseTests
    Private Const DbPassword As String = "Secret1"
    Private Shared ReadOnly Server As String
    ' Stored passwords pw1 and pw2, made as the README shows (openssl kdf ... PBKDF2)
    Private Const AdminStored As String = "e41487ad268a17f6:F1DE535512F7A08F9E9D5CEDAB38066077544AB0C8B29326F724901537838E7A"
    Private Const BobStored As String = "477affdb62ed4314:3A04B575E05D65C8B89A0C70BF12E19C853B474A38805FA4783F08DAD7B3D8AD"

    ''' <summary>Starts the SQL Server stand-in on a free port of this machine, with database "cash" holding two users</summary>
    Shared Sub New()
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        Dim Folder As String = LoginWindow.NewFolder()
        Using Db As New SqliteConnection("Data Source=" & Path.Combine(Folder, "cash.db"))
            Db.Open()
            ' One command runs the CS_USER.sql script from the test folder, then inserts admin and
            ' bob with their stored passwords.
            Using Cmd As New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CS_USER.sql")) &
                                           "INSERT INTO CS_USER VALUES ('admin', '" & AdminStored & "', 'Admin'), ('bob', '" & BobStored & "', 'Bob');", Db)
                Cmd.ExecuteNonQuery()
            End Using
        End Using
        ' SqlServer.Main loops forever, so it runs on a background thread that ends with the test
        ' process; the only accepted login is sa with DbPassword.
        Dim Listener As New Threading.Thread(Sub() SqlServer.Main({"sa", DbPassword, Port.ToString, Folder})) With {.IsBackground = True}
        Listener.Start()
        Server = "localhost," & Port
        ' Tries to connect up to 100 times, 100 ms apart, so about 10 s in all, until the listener
        ' is up; a refused connection throws SocketException and the loop waits and retries.
        For Tries As Integer = 1 To 100
            Try
                Using Probe As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    <Fact>
    Sub TestConnectionTellsWhetherTheServerTakesIt()
        LoginWindow.Run(Sub(Login)
                            TypeConnection(Login, "cash", Server, "cash", DbPassword)
                            Login.BtnTestConnect.PerformClick()
                            TypeConnection(Login, "cash", Server, "cash", "Wrong1")
                            Login.BtnTestConnect.PerformClick()
                            TypeConnection(Login, "nothere", Server, "nothere", DbPassword)
                            Login.BtnTestConnect.PerformClick()
                            TypeConnection(Login, "cash", "localhost,1", "cash", DbPassword)
                            Login.BtnTestConnect.PerformClick()
                        End Sub).Close()
        ' One message per click, in order: only the right password, database and port give
        ' success.
        Assert.Equal({"Get Connect with Succesfully.", "Invalid Connection.", "Invalid Connection.", "Invalid Connection."}, Messages)
    End Sub

    ''' <summary>Adds a connection that fails and one that works, and connects the second row</summary>
    Private Shared Sub ConnectSecondRow(ByVal Login As LoginForm)
        TypeConnection(Login, "cash", Server, "cash", "Wrong1")
        Login.BtnAddConnection.PerformClick()
        Login.GridControl2.CurrentCell = Login.GridControl2.Rows(0).Cells(0)
        Login.BtnGetConnect.PerformClick()
        ' A failed connect shows one message and keeps the login panel hidden.
        Assert.Equal({"Invalid Connection."}, Messages)
        Assert.False(Login.PnlLogin.Visible)
        TypeConnection(Login, "cash", Server, "cash", DbPassword)
        Login.BtnAddConnection.PerformClick()
        ' Row 1 is the second connection, the one with the right password.
        Login.GridControl2.CurrentCell = Login.GridControl2.Rows(1).Cells(0)
        Login.BtnGetConnect.PerformClick()
    End Sub

    <Fact>
    Sub ConnectSetsConfigurationAndShowsLoginPanel()
        Dim Main As MainForm = LoginWindow.Run(Sub(Login)
                                                   ConnectSecondRow(Login)
                                                   Assert.Single(Messages)
                                                   ' A successful connect fills Configuration: the
                                                   ' server and database from the row, the user sa, and
                                                   ' the catalog in the connection string.
                                                   Assert.Equal(Server, Configuration.CFDataSource)
                                                   Assert.Equal("cash", Configuration.CFDatabase)
                                                   Assert.Equal("sa", Configuration.CFUser)
                                                   Assert.Contains("Initial Catalog=cash", Configuration.ConnectionStr)
                                                   Assert.Equal("Server=" & Server & " Database=cash", Login.LblCurrentConnection.Text)
                                                   Assert.True(Login.PnlLogin.Visible)
                                                   Assert.True(Login.BtnLogin.Enabled)
                                               End Sub)
        ' The main form returned by Run shows the same connection text as the login window did.
        Assert.Equal("Server=" & Server & " Database=cash", Main.LblCurrentConnection.Text)
        Main.Close()
    End Sub

    <Fact>
    Sub LoginChecksUserAndPasswordAgainstCsUser()
        Dim Main As MainForm = LoginWindow.Run(Sub(Login)
                                                   ConnectSecondRow(Login)
                                                   Login.TbxUserID.Text = "bob"
                                                   ' pw1 belongs to admin, so it must be refused for
                                                   ' bob.
                                                   Login.TbxPassword.Text = "pw1"
                                                   Login.BtnLogin.PerformClick()
                                                   Assert.Equal("Incorrect Username or Password.", Messages.Last)
                                                   ' Bob's stored value typed as the password must also
                                                   ' be refused.
                                                   Login.TbxPassword.Text = BobStored
                                                   Login.BtnLogin.PerformClick()
                                                   ' Skip(1) drops the Invalid Connection message left
                                                   ' by ConnectSecondRow.
                                                   Assert.Equal({"Incorrect Username or Password.", "Incorrect Username or Password."}, Messages.Skip(1))
                                                   ' A refused login leaves DialogResult at None, so
                                                   ' the window stays open.
                                                   Assert.Equal(DialogResult.None, Login.DialogResult)
                                                   Login.TbxPassword.Text = "pw2"
                                                   Login.BtnLogin.PerformClick()
                                                   Assert.Equal(DialogResult.OK, Login.DialogResult)
                                               End Sub)
        ' After the OK result, LoginUser holds the name that logged in.
        Assert.Equal("bob", Configuration.LoginUser)
        Assert.True(Main.Visible)
        Main.Close()
    End Sub
End Class
