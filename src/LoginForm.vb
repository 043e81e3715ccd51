Imports System.IO
Imports System.Xml.XPath
Imports System.Xml
Imports System.Data.SqlClient
Imports Obviex.CipherLite

Public Class LoginForm
    ''' <summary>
    ''' Relative path, so the file is read and written in the process's current working directory
    ''' rather than a fixed folder.
    ''' </summary>
    Private Const CONFIG_FILE As String = "DBConfig.xml"
    ''' <summary>
    ''' Used only by DoLogin; its connection string is assigned in BtnGetConnect_Click, so logging
    ''' in before a connection is chosen makes Open fail inside DoLogin's Try.
    ''' </summary>
    Private SqlConn As New SqlClient.SqlConnection
#Region "Private Function"

    ''' <summary>
    ''' Encode password using DTAPIEncoder
    ''' </summary>
    ''' <param name="PWD">String password</param>
    ''' <returns>encoded DTAPI password</returns>
    ''' <remarks></remarks>
    Private Function EncodePassword(ByVal PWD As String) As String
        ' The Base64 step turns the bytes from Dpapi.Encrypt into text that can be stored in the
        ' DB_PASSWORD column and the XML file.
        Return Encoder.Base64Encode(Dpapi.Encrypt(PWD))
    End Function

    ''' <summary>
    ''' Decode password using DTAPIEncoder
    ''' </summary>
    ''' <param name="EnPWD">encoded DTAPI password</param>
    ''' <returns>String password</returns>
    ''' <remarks></remarks>
    Private Function DecodePassword(ByVal EnPWD As String) As String
        ' Reverses EncodePassword's steps in the opposite order, so it only accepts values that
        ' EncodePassword produced.
        Return Dpapi.Decrypt(Encoder.Base64Decode(EnPWD))
    End Function

    ''' <summary>
    ''' Check password against hashed password of CS_USER
    ''' </summary>
    ''' <param name="PWD">String password</param>
    ''' <param name="HashedPWD">salt:hash, hash in hex of PBKDF2-SHA256 (100000 iterations, 32 bytes) of the password with the salt's UTF-8 bytes</param>
    ''' <returns>True: when password gives the same hash</returns>
    ''' <remarks></remarks>
    Private Function CheckPassword(ByVal PWD As String, ByVal HashedPWD As String) As Boolean
        ' Only the first two parts are used. A value with no colon leaves SaltHash(1) missing, and
        ' the exception surfaces in DoLogin's Catch as a message box instead of a False result.
        Dim SaltHash As String() = HashedPWD.Split(":"c)
        Using Pbkdf2 As New Security.Cryptography.Rfc2898DeriveBytes(PWD, System.Text.Encoding.UTF8.GetBytes(SaltHash(0)), 100000, Security.Cryptography.HashAlgorithmName.SHA256)
            ' BitConverter.ToString yields uppercase pairs such as "0A-1B", and removing the
            ' dashes gives 64 hex characters for 32 bytes. The comparison is case-sensitive, so a
            ' stored hash in lowercase hex never matches.
            Return BitConverter.ToString(Pbkdf2.GetBytes(32)).Replace("-", "") = SaltHash(1)
        End Using
    End Function

    ''' <summary>
    ''' Load database configuration from DBConfig.xml file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadConfiguration()
        ' If the file is missing, the table keeps whatever rows it already has, which is empty on
        ' first load.
        If System.IO.File.Exists(CONFIG_FILE) Then
            Try
                'Try reading the file.
                Me.DataTable1.Clear()
                ' The table is cleared first so that reloading does not append duplicate rows.
                Me.DataTable1.ReadXml(CONFIG_FILE)
            Catch ex As System.Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Save database configuration to DBConfig.xml file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveConfiguation()
        ' FileMode.Create overwrites any existing file. WriteSchema stores the column definitions
        ' next to the rows so that ReadXml can rebuild the table; the file is UTF-16 because
        ' Encoding.Unicode is used.
        Try
            'Try saving to file.
            Dim strmWrite As New FileStream(CONFIG_FILE, _
                System.IO.FileMode.Create)
            Dim xWriter As New XmlTextWriter(strmWrite, _
                System.Text.Encoding.Unicode)
            Me.DataTable1.WriteXml(xWriter, _
                XmlWriteMode.WriteSchema)
            ' Closing the XmlTextWriter also closes the FileStream it wraps.
            xWriter.Close()
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Reset connection information to login screen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetConnection()
        ' Login stays hidden and disabled until BtnGetConnect_Click has tested a connection
        ' successfully.
        BtnLogin.Enabled = False
        PnlLogin.Visible = False
        Me.TbxUserID.Text = ""
        Me.TbxPassword.Text = ""
    End Sub
    ''' <summary>
    ''' Get connection string for sql server connection from Database configurations
    ''' </summary>
    ''' <param name="Config">Database configuration row</param>
    ''' <remarks></remarks>
    Private Function GetSqlConnString(ByVal Config As DataRow)
        ' The base string supplies packet size and persist security info, and the properties set
        ' below add the server, database and credentials.
        Dim ConnStr As New SqlConnectionStringBuilder("packet size=4096;persist security info=False")
        ConnStr.UserID = Config("DB_USER")
        ' The row holds the encoded password, so it is decoded here; callers must pass rows whose
        ' DB_PASSWORD came from EncodePassword.
        ConnStr.Password = DecodePassword(Config("DB_PASSWORD"))
        ConnStr.DataSource = Config("SERVER_NAME")
        ConnStr.InitialCatalog = Config("DB_NAME")

        Return ConnStr.ConnectionString
    End Function

    ''' <summary>
    ''' Test database connection
    ''' </summary>
    ''' <param name="TestConnectionRow">Database Configuration row</param>
    ''' <returns>True: when connection can connect to database</returns>
    ''' <remarks></remarks>
    Private Function TestConnectionString(ByVal TestConnectionRow As DataRow) As Boolean
        Dim ConnReturn As Boolean
        Dim ConnStr = GetSqlConnString(TestConnectionRow)
        Try
            ' This local SqlConn shadows the form field. It is opened only to prove the settings
            ' work and is disposed at once, so the field's state is untouched.
            Using SqlConn As New SqlConnection(ConnStr)
                SqlConn.Open()
            End Using
            ConnReturn = True
        Catch ex As System.Exception
            ' Any failure is reduced to False, whether a bad row value, a decode error or a
            ' refused login.
            MsgBox("Invalid Connection.")
            ConnReturn = False
        End Try
        Return ConnReturn

    End Function

    Private Function DoLogin() As Boolean
        Dim Success As Boolean = False
        Try
            ' The command is parameterized, so the typed user ID is never spliced into the SQL
            ' text.
            SqlConn.Open()
            Dim SqlCmd As SqlClient.SqlCommand = SqlConn.CreateCommand
            SqlCmd.CommandText = "select ID, PASSWORD, NAME from CS_USER where ID = @USER_ID"
            SqlCmd.Parameters.AddWithValue("@USER_ID", Me.TbxUserID.Text.Trim)
            Dim SqlReader As SqlClient.SqlDataReader = SqlCmd.ExecuteReader
            ' If no row matches, Read returns False and the password is never checked. Both the ID
            ' and the password are trimmed before use.
            If SqlReader.Read AndAlso CheckPassword(Me.TbxPassword.Text.Trim, SqlReader.Item("PASSWORD").ToString) Then
                Configuration.LoginUser = SqlReader.Item("ID").ToString
                Success = True
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        Finally
            ' The reader is not closed explicitly; closing the connection here ends its use on
            ' every path.
            SqlConn.Close()
        End Try
        Return Success
    End Function
#End Region
#Region "Database Configuration Tab"
    Private Sub BtnTestConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTestConnect.Click
        ' NewRow gives a row with the table's columns but does not add it, so testing leaves the
        ' configuration list unchanged.
        Dim TestConnectRow As DataRow = DataTable1.NewRow()
        TestConnectRow("SERVER_NAME") = Me.TbxServerName.Text.Trim
        TestConnectRow("DB_NAME") = Me.TbxDBName.Text.Trim
        TestConnectRow("DB_USER") = Me.TbxDBUser.Text.Trim
        ' Encoded because GetSqlConnString decodes DB_PASSWORD before building the connection
        ' string.
        TestConnectRow("DB_PASSWORD") = EncodePassword(Me.TbxDBPassword.Text.Trim)
        If TestConnectionString(TestConnectRow) Then
            MsgBox("Get Connect with Succesfully.")
        End If
    End Sub

    Private Sub BtnAddConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddConnection.Click
        Dim ConfigRow As DataRow
        ConfigRow = DataTable1.NewRow()
        ConfigRow.Item("DESC") = Me.TbxDescription.Text.Trim
        ConfigRow.Item("SERVER_NAME") = Me.TbxServerName.Text.Trim
        ConfigRow.Item("DB_NAME") = Me.TbxDBName.Text.Trim
        ConfigRow.Item("DB_USER") = Me.TbxDBUser.Text.Trim
        ConfigRow.Item("DB_PASSWORD") = EncodePassword(Me.TbxDBPassword.Text.Trim)
        ' The row only lives in memory until BtnSaveConfig_Click writes the table to disk.
        DataTable1.Rows.Add(ConfigRow)
    End Sub

    Private Sub BtnDelConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelConnection.Click
        If GridView2.FocusedRowHandle <> DevExpress.XtraGrid.GridControl.InvalidRowHandle Then
            ' GetDataSourceRowIndex maps the grid's handle, which follows the grid's sort and
            ' filter order, to the row's index in DataTable1.
            Me.DataTable1.Rows(GridView2.GetDataSourceRowIndex(GridView2.FocusedRowHandle)).Delete()
            ' AcceptChanges removes the deleted row physically, so later Rows(index) lookups and
            ' the saved file no longer include it.
            Me.DataTable1.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Save Database Configuration to DBConfig.xml File
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnSaveConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveConfig.Click
        SaveConfiguation()
    End Sub

    ''' <summary>
    ''' Get connection to database for select in gridview
    ''' </summary>
    ''' <param name="sender">get connect button in configuration tab</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnGetConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGetConnect.Click
        If GridView2.FocusedRowHandle <> DevExpress.XtraGrid.GridControl.InvalidRowHandle Then
            ' Reset first, so a failed test leaves login hidden and disabled, and a previous
            ' connection cannot still be used for login.
            ResetConnection()
            Dim SelectedRow As DataRow = DataTable1.Rows(GridView2.GetDataSourceRowIndex(GridView2.FocusedRowHandle))

            If TestConnectionString(SelectedRow) Then
                Configuration.CFDataSource = SelectedRow("SERVER_NAME").ToString
                Configuration.CFDatabase = SelectedRow("DB_NAME").ToString
                Configuration.CFUser = "sa"
                ' The field's connection string is set only after a successful test, and DoLogin
                ' reuses it.
                SqlConn.ConnectionString = GetSqlConnString(SelectedRow)
                Configuration.ConnectionStr = SqlConn.ConnectionString
                LblCurrentConnection.Text = "Server=" & SelectedRow("SERVER_NAME").ToString & " Database=" & SelectedRow("DB_NAME").ToString
                MainForm.LblCurrentConnection.Text = LblCurrentConnection.Text
                PnlLogin.Visible = True
                BtnLogin.Enabled = True
                TbxUserID.Focus()
            End If

        End If
    End Sub
#End Region
    ''' <summary>
    ''' The configuration is loaded before ResetConnection, so the grid is filled while the login
    ''' panel starts hidden.
    ''' </summary>
    Private Sub LoginForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadConfiguration()
        ResetConnection()
        LblVersion.Text = "Version : " & Application.ProductVersion
    End Sub

    Private Sub BtnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLogin.Click
        If DoLogin() Then
            ' Setting DialogResult to OK lets whoever showed this form as a dialog tell a
            ' successful login from a plain close.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox("Incorrect Username or Password.")
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole application immediately instead of returning a DialogResult to the
    ''' caller.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        End
    End Sub
End Class
