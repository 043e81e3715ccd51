''' <summary>Runs the program's forms as My.Application joins them, on the test's thread</summary>
Module LoginWindow
    ''' <summary>Texts of the message boxes shown, each closed as soon as it opened</summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Shows the main form, which opens the login window modally as it loads; Act runs while the login
    ''' window is open, in a folder of its own unless one is given. Returns the main form, still open.
    ''' </summary>
    Function Run(ByVal Act As Action(Of LoginForm), Optional ByVal Folder As String = Nothing) As MainForm
        Environment.CurrentDirectory = If(Folder, NewFolder())
        Messages.Clear()
        CS_Cash_Flow.My.MyProject.Forms.MainForm = Nothing
        CS_Cash_Flow.My.MyProject.Forms.LoginForm = Nothing
        Dim Login As LoginForm = CS_Cash_Flow.My.MyProject.Forms.LoginForm
        Dim Failure As Exception = Nothing
        Dim Watch As New Timer With {.Interval = 50}
        AddHandler Watch.Tick, Sub() CloseMessageBox()
        AddHandler Login.Shown, Sub()
                                    Try
                                        Act(Login)
                                    Catch ex As Exception
                                        Failure = ex
                                    End Try
                                    If Login.Visible Then Login.Close()
                                End Sub
        Watch.Start()
        Dim Main As MainForm = CS_Cash_Flow.My.MyProject.Forms.MainForm
        Main.Show()
        Watch.Dispose()
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
        Return Main
    End Function

    Private Sub CloseMessageBox()
        For Each Open As Form In Application.OpenForms
            If Open.GetType.Name = "MessageBoxForm" Then
                Messages.Add(CStr(Open.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Open)))
                Open.Close()
                Exit For
            End If
        Next
    End Sub

    Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>Types a connection into the Database Connection box, for user sa</summary>
    Sub TypeConnection(ByVal Login As LoginForm, ByVal Description As String, ByVal Server As String, ByVal Database As String, ByVal Password As String)
        Login.TbxDescription.Text = Description
        Login.TbxServerName.Text = Server
        Login.TbxDBName.Text = Database
        Login.TbxDBUser.Text = "sa"
        Login.TbxDBPassword.Text = Password
    End Sub

    ''' <summary>Rows of the connection grid, as the texts of their cells</summary>
    Function GridRows(ByVal Login As LoginForm) As List(Of String)
        Return Login.GridControl2.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList
    End Function

    Function Xdotool(ByVal Arguments As String) As String
        Dim Tool As Process = Process.Start(New ProcessStartInfo("xdotool", Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Output As String = Tool.StandardOutput.ReadToEnd().Trim()
        Tool.WaitForExit()
        Return Output
    End Function
End Module
