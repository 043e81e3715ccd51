''' <summary>
''' Drives the login window's connection list through its buttons and checks the grid, the table
''' behind it and the saved file. Each test runs its steps inside LoginWindow.Run and closes what
''' that returns. AddConnection fills the fields with TypeConnection and clicks the add button, and
''' Decoded turns a stored password back into plain text. The persistence test opens two windows
''' over one folder, so the second start reads what the first saved. Two tests drive the mouse and
''' keyboard through Xdotool, and the exit test starts the program as its own process.
''' </summary>
Public Class ConnectionListTests
    Private Shared Sub AddConnection(ByVal Login As LoginForm, ByVal Description As String, ByVal Server As String, ByVal Database As String, ByVal Password As String)
        TypeConnection(Login, Description, Server, Database, Password)
        Login.BtnAddConnection.PerformClick()
    End Sub

    ''' <summary>
    ''' Undoes the storage of DB_PASSWORD in two steps: Base64 text back to bytes, then
    ''' Dpapi.Decrypt back to the plain password.
    ''' </summary>
    Private Shared Function Decoded(ByVal Login As LoginForm, ByVal Row As Integer) As String
        Return Obviex.CipherLite.Dpapi.Decrypt(Obviex.CipherLite.Encoder.Base64Decode(CStr(Login.DataTable1.Rows(Row)("DB_PASSWORD"))))
    End Function

    <Fact>
    Sub AddShowsRowsWithoutUserAndKeepsPasswordEncrypted()
        LoginWindow.Run(Sub(Login)
                            AddConnection(Login, "One", "localhost", "cash", "Secret1")
                            AddConnection(Login, "Two", "host2", "books", "Other2")
                            ' The grid shows three columns, so the stored DB_USER and DB_PASSWORD
                            ' are not visible.
                            Assert.Equal({"Description", "Server Name", "Database Name"}, Login.GridControl2.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                            Assert.Equal({"One|localhost|cash", "Two|host2|books"}, GridRows(Login))
                            ' AddConnection passes no user, yet the row's DB_USER is expected to
                            ' be sa.
                            Assert.Equal("sa", Login.DataTable1.Rows(1)("DB_USER"))
                            Assert.NotEqual("Other2", Login.DataTable1.Rows(1)("DB_PASSWORD"))
                            Assert.Equal("Other2", Decoded(Login, 1))
                        End Sub).Close()
    End Sub

    <Fact>
    Sub DeleteRemovesFocusedRowAndNothingWithoutOne()
        LoginWindow.Run(Sub(Login)
                            AddConnection(Login, "One", "localhost", "cash", "Secret1")
                            AddConnection(Login, "Two", "host2", "books", "Other2")
                            AddConnection(Login, "Three", "host3", "sales", "Third3")
                            ' Setting CurrentCell focuses row 1, the second connection, which the
                            ' delete must remove.
                            Login.GridControl2.CurrentCell = Login.GridControl2.Rows(1).Cells(0)
                            Login.BtnDelConnection.PerformClick()
                            Assert.Equal({"One|localhost|cash", "Three|host3|sales"}, GridRows(Login))
                            ' With no current cell no row is focused, and the delete must leave
                            ' both rows.
                            Login.GridControl2.CurrentCell = Nothing
                            Login.BtnDelConnection.PerformClick()
                            Assert.Equal(2, Login.DataTable1.Rows.Count)
                        End Sub).Close()
    End Sub

    <Fact>
    Sub SavedListIsReadBackAtNextStart()
        Dim Folder As String = LoginWindow.NewFolder()
        LoginWindow.Run(Sub(Login)
                            AddConnection(Login, "One", "localhost", "cash", "Secret1")
                            AddConnection(Login, "Two", "host2", "books", "Other2")
                            Login.BtnSaveConfig.PerformClick()
                        End Sub, Folder).Close()
        ' The saved file must hold an XML schema along with the rows.
        Assert.Contains("xs:schema", File.ReadAllText(Path.Combine(Folder, "DBConfig.xml")))
        LoginWindow.Run(Sub(Login)
                            Assert.Equal({"One|localhost|cash", "Two|host2|books"}, GridRows(Login))
                            ' The password read back at the next start still decrypts, so it stays
                            ' in its encrypted form through save and load.
                            Assert.Equal("Secret1", Decoded(Login, 0))
                        End Sub, Folder).Close()
    End Sub

    <Fact>
    Sub UnreadableConfigShowsErrorAndLeavesListEmpty()
        Dim Folder As String = LoginWindow.NewFolder()
        ' An unclosed document, so reading it fails.
        File.WriteAllText(Path.Combine(Folder, "DBConfig.xml"), "<NewDataSet><Table1>")
        LoginWindow.Run(Sub(Login) Assert.Empty(GridRows(Login)), Folder).Close()
        ' The failed read shows exactly one message.
        Assert.Single(Messages)
    End Sub

    <Fact>
    Sub DatabasePasswordRefusesCharactersOutsideItsMask()
        LoginWindow.Run(Sub(Login)
                            Dim Box As Point = Login.TbxDBPassword.PointToScreen(New Point(5, 5))
                            ' Real key events are sent because the mask is checked on key presses,
                            ' so setting Text directly would skip it; the semicolon must be
                            ' refused.
                            Xdotool("mousemove " & Box.X & " " & Box.Y & " click 1 type ab;1")
                            ' Pumps the message loop 20 times, 25 ms apart, about half a second,
                            ' so the typed keys reach the box before the check.
                            For i As Integer = 1 To 20
                                Application.DoEvents()
                                Threading.Thread.Sleep(25)
                            Next
                            Assert.Equal("ab1", Login.TbxDBPassword.Text)
                        End Sub).Close()
    End Sub

    <Fact>
    Sub ExitEndsTheProgram()
        ' Runs the built program as a separate process, because Exit must end the whole process
        ' and not just a window.
        Dim Program As Process = Process.Start(New ProcessStartInfo("mono", "CSCashFlow.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Try
            Dim Window As String = ""
            ' Polls every 0.5 s, up to 60 times, so up to 30 s, until the login window appears.
            For Tries As Integer = 1 To 60
                Threading.Thread.Sleep(500)
                Window = Xdotool("search --name ""Cash Flow Login""")
                If Window <> "" Then Exit For
            Next
            ' the Exit button's centre in the login window as Mono lays it out
            Xdotool("mousemove --window " & Window & " 502 276 click 1")
            Assert.True(Program.WaitForExit(10000))
        Finally
            ' Kills the program if it is still running, so a failed wait leaves no process behind.
            If Not Program.HasExited Then Program.Kill()
        End Try
    End Sub
End Class
