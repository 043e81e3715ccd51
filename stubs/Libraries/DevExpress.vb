' Stand-in for the DevExpress WinForms controls, which no registry serves: the members
' that LoginForm uses, built on the matching System.Windows.Forms controls.
Namespace DevExpress.Utils
    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    ''' <summary>Font and text options of a control or of a part of it; a font applies to its control at once</summary>
    Public Class AppearanceObject
        Private ReadOnly Owner As Control
        Private FontValue As Font
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions

        Public Sub New(Optional ByVal owner As Control = Nothing)
            Me.Owner = owner
        End Sub

        ''' <summary>
        ''' Setting a font changes the owner control at once whatever Options.UseFont holds, unlike
        ''' DevExpress, where an appearance font only takes effect once UseFont is true.
        ''' </summary>
        Public Property Font As Font
            Get
                Return FontValue
            End Get
            Set(ByVal value As Font)
                FontValue = value
                If Owner IsNot Nothing Then Owner.Font = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        RegEx
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String
        Public Property MaskType As MaskType
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItemTextEdit
        Implements ISupportInitialize
        Private ReadOnly Owner As TextBox
        Public ReadOnly Property Mask As New Mask.MaskProperties

        Public Sub New(ByVal owner As TextBox)
            Me.Owner = owner
        End Sub

        Public Property PasswordChar As Char
            Get
                Return Owner.PasswordChar
            End Get
            Set(ByVal value As Char)
                Owner.PasswordChar = value
            End Set
        End Property

        ''' <summary>
        ''' Empty here, as are the BeginInit and EndInit of GroupControl and PanelControl, so
        ''' nothing is held back until EndInit, unlike DevExpress, which defers updates between the
        ''' two calls.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property Appearance As Utils.AppearanceObject

        Public Sub New()
            Appearance = New Utils.AppearanceObject(Me)
        End Sub
    End Class

    ''' <summary>A label that sizes itself to its text</summary>
    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As Utils.AppearanceObject

        Public Sub New()
            AutoSize = True
            Appearance = New Utils.AppearanceObject(Me)
        End Sub
    End Class

    ''' <summary>A text box with a RegEx mask that refuses typing which doesn't fit it, and Enter moving on</summary>
    Public Class TextEdit
        Inherits TextBox
        Public Property EnterMoveNextControl As Boolean
        Public ReadOnly Property Properties As Repository.RepositoryItemTextEdit

        Public Sub New()
            Properties = New Repository.RepositoryItemTextEdit(Me)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If EnterMoveNextControl AndAlso e.KeyCode = Keys.Enter Then Parent.SelectNextControl(Me, True, True, True, True)
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' The text after the key must already match the mask in full, so a mask needing two or
            ' more characters refuses any first key, unlike DevExpress, which accepts text that
            ' can still become a match; pasted text is not checked.
            If Properties.Mask.MaskType = Mask.MaskType.RegEx AndAlso Not Char.IsControl(e.KeyChar) Then
                Dim Typed As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
                e.Handled = Not Regex.IsMatch(Typed, "^(?:" & Properties.Mask.EditMask & ")$")
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    ''' <summary>A grid showing the rows of its DataSource and DataMember in the columns of its main view</summary>
    Public Class GridControl
        Inherits DataGridView
        Public Const InvalidRowHandle As Integer = -999999
        Public ReadOnly Property EmbeddedNavigator As New Control
        Public Property MainView As Views.Base.BaseView
        Public ReadOnly Property ViewCollection As New List(Of Views.Base.BaseView)

        Public Sub New()
            AutoGenerateColumns = False
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class GridColumn
        Public Property Caption As String
        Public Property FieldName As String
        Public Property Name As String
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer
        Public Property Width As Integer
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Public Property Name As String
        Public Property GridControl As GridControl
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridAppearances
        Public ReadOnly Property HeaderPanel As New Utils.AppearanceObject
    End Class

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
    End Class

    Public Class GridView
        Inherits Base.BaseView
        Implements ISupportInitialize
        Public ReadOnly Property Appearance As New GridAppearances
        Public ReadOnly Property Columns As New List(Of XtraGrid.Columns.GridColumn)
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView

        ''' <summary>Index of the focused row in the grid, or InvalidRowHandle when no row is focused</summary>
        Public ReadOnly Property FocusedRowHandle As Integer
            Get
                ' Read-only here, unlike DevExpress, where setting FocusedRowHandle moves the
                ' focus.
                If GridControl.CurrentRow Is Nothing Then Return XtraGrid.GridControl.InvalidRowHandle
                Return GridControl.CurrentRow.Index
            End Get
        End Property

        ''' <summary>Index in its DataTable of the row shown at rowHandle</summary>
        Public Function GetDataSourceRowIndex(ByVal rowHandle As Integer) As Integer
            Dim Row As DataRow = CType(GridControl.Rows(rowHandle).DataBoundItem, DataRowView).Row
            Return Row.Table.Rows.IndexOf(Row)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Lays the main view's columns and options onto its grid</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' Columns are copied onto the grid only in this call, so columns added to the view
            ' later never show, unlike DevExpress, where the view's Columns are live; AllowFilter,
            ' AllowGroup and ShowGroupPanel have no effect.
            If GridControl.MainView IsNot Me Then Return
            With GridControl
                .ReadOnly = Not OptionsBehavior.Editable
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving
                .RowHeadersVisible = OptionsView.ShowIndicator
                .MultiSelect = False
                .SelectionMode = If(OptionsSelection.EnableAppearanceFocusedCell, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
                If Appearance.HeaderPanel.Options.UseFont Then .ColumnHeadersDefaultCellStyle.Font = Appearance.HeaderPanel.Font
                If Appearance.HeaderPanel.Options.UseTextOptions AndAlso Appearance.HeaderPanel.TextOptions.HAlignment = Utils.HorzAlignment.Center Then
                    .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                End If
                For Each Column In Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex)
                    .Columns.Add(New DataGridViewTextBoxColumn With {.Name = Column.Name, .HeaderText = Column.Caption,
                        .DataPropertyName = Column.FieldName, .Width = Column.Width,
                        .SortMode = If(OptionsCustomization.AllowSort, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)})
                Next
            End With
        End Sub
    End Class
End Namespace
