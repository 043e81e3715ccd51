<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl
        Me.DataSet1 = New System.Data.DataSet
        Me.DataTable1 = New System.Data.DataTable
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colDESC = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colSERVER_NAME = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colDB_NAME = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.BtnDelConnection = New DevExpress.XtraEditors.SimpleButton
        Me.BtnAddConnection = New DevExpress.XtraEditors.SimpleButton
        Me.BtnTestConnect = New DevExpress.XtraEditors.SimpleButton
        Me.BtnSaveConfig = New DevExpress.XtraEditors.SimpleButton
        Me.BtnExit = New DevExpress.XtraEditors.SimpleButton
        Me.BtnGetConnect = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.TbxDBPassword = New DevExpress.XtraEditors.TextEdit
        Me.TbxDBUser = New DevExpress.XtraEditors.TextEdit
        Me.TbxDBName = New DevExpress.XtraEditors.TextEdit
        Me.TbxDescription = New DevExpress.XtraEditors.TextEdit
        Me.TbxServerName = New DevExpress.XtraEditors.TextEdit
        Me.PnlLogin = New DevExpress.XtraEditors.PanelControl
        Me.LblVersion = New System.Windows.Forms.Label
        Me.LblCurrentConnection = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl
        Me.TbxUserID = New DevExpress.XtraEditors.TextEdit
        Me.BtnLogin = New DevExpress.XtraEditors.SimpleButton
        Me.TbxPassword = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TbxDBPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TbxDBUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TbxDBName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TbxDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TbxServerName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PnlLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlLogin.SuspendLayout()
        CType(Me.TbxUserID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TbxPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupControl1.Controls.Add(Me.GridControl2)
        Me.GroupControl1.Controls.Add(Me.BtnDelConnection)
        Me.GroupControl1.Controls.Add(Me.BtnAddConnection)
        Me.GroupControl1.Controls.Add(Me.BtnTestConnect)
        Me.GroupControl1.Controls.Add(Me.BtnSaveConfig)
        Me.GroupControl1.Controls.Add(Me.BtnExit)
        Me.GroupControl1.Controls.Add(Me.BtnGetConnect)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.TbxDBPassword)
        Me.GroupControl1.Controls.Add(Me.TbxDBUser)
        Me.GroupControl1.Controls.Add(Me.TbxDBName)
        Me.GroupControl1.Controls.Add(Me.TbxDescription)
        Me.GroupControl1.Controls.Add(Me.TbxServerName)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(474, 281)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Database Connection"
        '
        'GridControl2
        '
        Me.GridControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridControl2.DataMember = "Table1"
        Me.GridControl2.DataSource = Me.DataSet1
        Me.GridControl2.EmbeddedNavigator.Name = ""
        Me.GridControl2.Location = New System.Drawing.Point(5, 155)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(357, 121)
        Me.GridControl2.TabIndex = 11
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2, Me.GridView3})
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "DESC"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "SERVER_NAME"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "DB_NAME"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "DB_USER"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "DB_PASSWORD"
        '
        'GridView2
        '
        Me.GridView2.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridView2.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView2.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridView2.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDESC, Me.colSERVER_NAME, Me.colDB_NAME})
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsCustomization.AllowColumnMoving = False
        Me.GridView2.OptionsCustomization.AllowFilter = False
        Me.GridView2.OptionsCustomization.AllowGroup = False
        Me.GridView2.OptionsCustomization.AllowSort = False
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.OptionsView.ShowIndicator = False
        '
        'colDESC
        '
        Me.colDESC.Caption = "Description"
        Me.colDESC.FieldName = "DESC"
        Me.colDESC.Name = "colDESC"
        Me.colDESC.Visible = True
        Me.colDESC.VisibleIndex = 0
        Me.colDESC.Width = 115
        '
        'colSERVER_NAME
        '
        Me.colSERVER_NAME.Caption = "Server Name"
        Me.colSERVER_NAME.FieldName = "SERVER_NAME"
        Me.colSERVER_NAME.Name = "colSERVER_NAME"
        Me.colSERVER_NAME.Visible = True
        Me.colSERVER_NAME.VisibleIndex = 1
        Me.colSERVER_NAME.Width = 90
        '
        'colDB_NAME
        '
        Me.colDB_NAME.Caption = "Database Name"
        Me.colDB_NAME.FieldName = "DB_NAME"
        Me.colDB_NAME.Name = "colDB_NAME"
        Me.colDB_NAME.Visible = True
        Me.colDB_NAME.VisibleIndex = 2
        Me.colDB_NAME.Width = 127
        '
        'GridView3
        '
        Me.GridView3.GridControl = Me.GridControl2
        Me.GridView3.Name = "GridView3"
        '
        'BtnDelConnection
        '
        Me.BtnDelConnection.Location = New System.Drawing.Point(368, 77)
        Me.BtnDelConnection.Name = "BtnDelConnection"
        Me.BtnDelConnection.Size = New System.Drawing.Size(100, 22)
        Me.BtnDelConnection.TabIndex = 6
        Me.BtnDelConnection.Text = "Del Connection"
        '
        'BtnAddConnection
        '
        Me.BtnAddConnection.Location = New System.Drawing.Point(262, 77)
        Me.BtnAddConnection.Name = "BtnAddConnection"
        Me.BtnAddConnection.Size = New System.Drawing.Size(100, 22)
        Me.BtnAddConnection.TabIndex = 6
        Me.BtnAddConnection.Text = "Add Connection"
        '
        'BtnTestConnect
        '
        Me.BtnTestConnect.Location = New System.Drawing.Point(262, 51)
        Me.BtnTestConnect.Name = "BtnTestConnect"
        Me.BtnTestConnect.Size = New System.Drawing.Size(100, 22)
        Me.BtnTestConnect.TabIndex = 5
        Me.BtnTestConnect.Text = "Test Connection"
        '
        'BtnSaveConfig
        '
        Me.BtnSaveConfig.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSaveConfig.Appearance.Options.UseFont = True
        Me.BtnSaveConfig.Location = New System.Drawing.Point(262, 104)
        Me.BtnSaveConfig.Name = "BtnSaveConfig"
        Me.BtnSaveConfig.Size = New System.Drawing.Size(100, 47)
        Me.BtnSaveConfig.TabIndex = 7
        Me.BtnSaveConfig.Text = "Save Connection"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExit.Appearance.Options.UseFont = True
        Me.BtnExit.Location = New System.Drawing.Point(369, 229)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(100, 47)
        Me.BtnExit.TabIndex = 9
        Me.BtnExit.Text = "Exit"
        '
        'BtnGetConnect
        '
        Me.BtnGetConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnGetConnect.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetConnect.Appearance.Options.UseFont = True
        Me.BtnGetConnect.Location = New System.Drawing.Point(369, 176)
        Me.BtnGetConnect.Name = "BtnGetConnect"
        Me.BtnGetConnect.Size = New System.Drawing.Size(100, 47)
        Me.BtnGetConnect.TabIndex = 8
        Me.BtnGetConnect.Text = "Connect"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(6, 136)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Database Password"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(5, 109)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Database User"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(5, 83)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl4.TabIndex = 1
        Me.LabelControl4.Text = "Database Name"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(5, 31)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl7.TabIndex = 1
        Me.LabelControl7.Text = "Description"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(5, 57)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "Server Name"
        '
        'TbxDBPassword
        '
        Me.TbxDBPassword.EnterMoveNextControl = True
        Me.TbxDBPassword.Location = New System.Drawing.Point(107, 131)
        Me.TbxDBPassword.Name = "TbxDBPassword"
        Me.TbxDBPassword.Properties.Mask.EditMask = "[a-zA-Z0-9]+"
        Me.TbxDBPassword.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.TbxDBPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TbxDBPassword.Size = New System.Drawing.Size(149, 20)
        Me.TbxDBPassword.TabIndex = 4
        '
        'TbxDBUser
        '
        Me.TbxDBUser.EnterMoveNextControl = True
        Me.TbxDBUser.Location = New System.Drawing.Point(107, 105)
        Me.TbxDBUser.Name = "TbxDBUser"
        Me.TbxDBUser.Size = New System.Drawing.Size(149, 20)
        Me.TbxDBUser.TabIndex = 3
        '
        'TbxDBName
        '
        Me.TbxDBName.EnterMoveNextControl = True
        Me.TbxDBName.Location = New System.Drawing.Point(107, 79)
        Me.TbxDBName.Name = "TbxDBName"
        Me.TbxDBName.Size = New System.Drawing.Size(149, 20)
        Me.TbxDBName.TabIndex = 2
        '
        'TbxDescription
        '
        Me.TbxDescription.EnterMoveNextControl = True
        Me.TbxDescription.Location = New System.Drawing.Point(107, 27)
        Me.TbxDescription.Name = "TbxDescription"
        Me.TbxDescription.Size = New System.Drawing.Size(255, 20)
        Me.TbxDescription.TabIndex = 0
        '
        'TbxServerName
        '
        Me.TbxServerName.EnterMoveNextControl = True
        Me.TbxServerName.Location = New System.Drawing.Point(107, 53)
        Me.TbxServerName.Name = "TbxServerName"
        Me.TbxServerName.Size = New System.Drawing.Size(149, 20)
        Me.TbxServerName.TabIndex = 1
        '
        'PnlLogin
        '
        Me.PnlLogin.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PnlLogin.Controls.Add(Me.LblVersion)
        Me.PnlLogin.Controls.Add(Me.LblCurrentConnection)
        Me.PnlLogin.Controls.Add(Me.LabelControl8)
        Me.PnlLogin.Controls.Add(Me.TbxUserID)
        Me.PnlLogin.Controls.Add(Me.BtnLogin)
        Me.PnlLogin.Controls.Add(Me.TbxPassword)
        Me.PnlLogin.Controls.Add(Me.LabelControl5)
        Me.PnlLogin.Controls.Add(Me.LabelControl6)
        Me.PnlLogin.Location = New System.Drawing.Point(12, 288)
        Me.PnlLogin.Name = "PnlLogin"
        Me.PnlLogin.Size = New System.Drawing.Size(474, 125)
        Me.PnlLogin.TabIndex = 1
        Me.PnlLogin.Text = "PanelControl3"
        '
        'LblVersion
        '
        Me.LblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblVersion.BackColor = System.Drawing.Color.Transparent
        Me.LblVersion.ForeColor = System.Drawing.Color.Black
        Me.LblVersion.Location = New System.Drawing.Point(357, 100)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(111, 15)
        Me.LblVersion.TabIndex = 21
        Me.LblVersion.Text = "version"
        Me.LblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCurrentConnection
        '
        Me.LblCurrentConnection.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCurrentConnection.Appearance.Options.UseFont = True
        Me.LblCurrentConnection.Location = New System.Drawing.Point(132, 8)
        Me.LblCurrentConnection.Name = "LblCurrentConnection"
        Me.LblCurrentConnection.Size = New System.Drawing.Size(21, 13)
        Me.LblCurrentConnection.TabIndex = 11
        Me.LblCurrentConnection.Text = "N/A"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(11, 8)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(115, 13)
        Me.LabelControl8.TabIndex = 10
        Me.LabelControl8.Text = "Current Connection :"
        '
        'TbxUserID
        '
        Me.TbxUserID.EnterMoveNextControl = True
        Me.TbxUserID.Location = New System.Drawing.Point(169, 35)
        Me.TbxUserID.Name = "TbxUserID"
        Me.TbxUserID.Size = New System.Drawing.Size(149, 20)
        Me.TbxUserID.TabIndex = 0
        '
        'BtnLogin
        '
        Me.BtnLogin.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLogin.Appearance.Options.UseFont = True
        Me.BtnLogin.Location = New System.Drawing.Point(169, 87)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(149, 28)
        Me.BtnLogin.TabIndex = 2
        Me.BtnLogin.Text = "Login"
        '
        'TbxPassword
        '
        Me.TbxPassword.EnterMoveNextControl = True
        Me.TbxPassword.Location = New System.Drawing.Point(169, 61)
        Me.TbxPassword.Name = "TbxPassword"
        Me.TbxPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TbxPassword.Size = New System.Drawing.Size(149, 20)
        Me.TbxPassword.TabIndex = 1
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(102, 39)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(36, 13)
        Me.LabelControl5.TabIndex = 1
        Me.LabelControl5.Text = "User ID"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(102, 65)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl6.TabIndex = 1
        Me.LabelControl6.Text = "Password"
        '
        'LoginForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(496, 418)
        Me.ControlBox = False
        Me.Controls.Add(Me.PnlLogin)
        Me.Controls.Add(Me.GroupControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "LoginForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZALVETIA Cash Flow Login"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TbxDBPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TbxDBUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TbxDBName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TbxDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TbxServerName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PnlLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlLogin.ResumeLayout(False)
        Me.PnlLogin.PerformLayout()
        CType(Me.TbxUserID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TbxPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents BtnAddConnection As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnTestConnect As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnSaveConfig As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnGetConnect As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TbxDBName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TbxDescription As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TbxServerName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDESC As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSERVER_NAME As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDB_NAME As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PnlLogin As DevExpress.XtraEditors.PanelControl
    Friend WithEvents TbxUserID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BtnLogin As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TbxPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents LblCurrentConnection As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BtnExit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TbxDBPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TbxDBUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BtnDelConnection As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LblVersion As System.Windows.Forms.Label
End Class
