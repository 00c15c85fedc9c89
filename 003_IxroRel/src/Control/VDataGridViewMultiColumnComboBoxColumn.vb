' A DataGridView column for multi-column combo box cells that stores the settings those cells draw
' on. These cover drop-down style and size, data binding members, a column width string, a binding
' column name, an item list and auto-complete options. Clone copies all thirteen properties onto
' the base copy. The data source and the two collections are assigned by reference, so the clone
' and the original share the same DataSource, Items and AutoCompleteCustomSource objects.
Imports System.ComponentModel

Namespace Control
Public Class VDataGridViewMultiColumnComboBoxColumn
    Inherits DataGridViewColumn

    Private MyCell As VDataGridViewMultiColumnComboBoxCell


    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Same template rule as the other columns: Nothing passes, and a cell that is not the
            ' multi-column combo box cell or a subclass throws InvalidCastException.
            If value IsNot Nothing AndAlso _
              Not GetType(VDataGridViewMultiColumnComboBoxCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a MultiColumnComboBox Cell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Public Sub New()
        ' The base constructor must run first so that MyBase.CellTemplate exists when the next
        ' line creates the Items collection with that template as its owner.
        MyBase.New(New VDataGridViewMultiColumnComboBoxCell())
        _Items = New DataGridViewComboBoxCell.ObjectCollection(MyBase.CellTemplate)
        ' Creating an empty collection here means AutoCompleteCustomSource is not Nothing on a new
        ' column unless a caller sets it that way.
        _AutoCompleteCustomSource = New AutoCompleteStringCollection()
    End Sub

    Private _DropDownStyle As ComboBoxStyle = ComboBoxStyle.DropDown
    Private _DropDownHeight As Integer = 106

    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return _DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            _DropDownStyle = value
        End Set
    End Property

    Public Property DropDownHeight() As Integer
        Get
            Return _DropDownHeight
        End Get
        Set(ByVal value As Integer)
            _DropDownHeight = value
        End Set
    End Property

    ''' <summary>
    ''' The attributes name design-time types by assembly-qualified string, so the Windows Forms
    ''' designer lists the property under Data and offers its data source picker. They do not change
    ''' what the setter stores.
    ''' </summary>
    <Category("Data")> _
    <TypeConverter("System.Windows.Forms.Design.DataSourceConverter, System.Design")> _
    Public Property DataSource() As Object
        Get
            Return _DataSource
        End Get
        Set(ByVal value As Object)
            _DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' The editor lets the designer pick a member of the chosen DataSource. The setter itself
    ''' accepts any string without checking it against the source.
    ''' </summary>
    <Category("Data")> _
    <Editor("System.Windows.Forms.Design.DataMemberListEditor, System.Design", "System.Drawing.Design.UITypeEditor, System.Drawing")> _
    Public Property DataMember() As String
        Get
            Return _DataMember
        End Get
        Set(ByVal value As String)
            _DataMember = value
        End Set
    End Property

    ''' <summary>
    ''' The string settings default to an empty string rather than Nothing.
    ''' </summary>
    Private _DataSource As Object = Nothing
    Private _DataMember As String = ""
    Private _ColumnWidth As String = ""
    Private _DisplayMember As String = ""
    Private _ValueMember As String = ""
    Private _BindingColumn As String = ""
    Private _MaxDropDownItem As Integer = 8

    Public Property DisplayMember() As String
        Get
            Return _DisplayMember
        End Get
        Set(ByVal value As String)
            _DisplayMember = value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return _ValueMember
        End Get
        Set(ByVal value As String)
            _ValueMember = value
        End Set
    End Property

    Public Property ColumnWidth() As String
        Get
            Return _ColumnWidth
        End Get
        Set(ByVal value As String)
            _ColumnWidth = value
        End Set
    End Property

    Public Property BindingColumn() As String
        Get
            Return _BindingColumn
        End Get
        Set(ByVal value As String)
            _BindingColumn = value
        End Set
    End Property

    Public Property MaxDropDownItems() As Integer
        Get
            Return _MaxDropDownItem
        End Get
        Set(ByVal value As Integer)
            _MaxDropDownItem = value
        End Set
    End Property


    Private _AutoCompleteCustomSource As AutoCompleteStringCollection
    ''' <summary>
    ''' The string collection editor lets the designer enter the suggestion list one line per entry.
    ''' </summary>
    <Editor("System.Windows.Forms.Design.StringCollectionEditor, System.Design", "System.Drawing.Design.UITypeEditor, System.Drawing")> _
    Public Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get
            Return _AutoCompleteCustomSource
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            _AutoCompleteCustomSource = value
        End Set
    End Property

    ''' <summary>
    ''' With Suggest and ListItems as defaults, typing shows suggestions taken from the list items
    ''' rather than from AutoCompleteCustomSource.
    ''' </summary>
    Private _AutoCompleteMode As AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest
    Public Property AutoCompleteMode() As AutoCompleteMode
        Get
            Return _AutoCompleteMode
        End Get
        Set(ByVal value As AutoCompleteMode)
            _AutoCompleteMode = value
        End Set
    End Property

    Private _AutoCompleteSource As AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
    Public Property AutoCompleteSource() As AutoCompleteSource
        Get
            Return _AutoCompleteSource
        End Get
        Set(ByVal value As AutoCompleteSource)
            _AutoCompleteSource = value
        End Set
    End Property

    Private _Items As DataGridViewComboBoxCell.ObjectCollection
    <Editor("System.Windows.Forms.Design.StringCollectionEditor, System.Design", "System.Drawing.Design.UITypeEditor, System.Drawing")> _
    Public Property Items() As DataGridViewComboBoxCell.ObjectCollection
        Get
            Return _Items
        End Get
        Set(ByVal value As DataGridViewComboBoxCell.ObjectCollection)
            _Items = value
        End Set
    End Property

    ''' <summary>
    ''' DirectCast throws if the base clone is not this type, so the IsNot Nothing check only guards
    ''' against a Nothing result. Each setting is copied one by one, so a property added to this
    ''' class must also be added here, or clones will get its default.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim cb As VDataGridViewMultiColumnComboBoxColumn = _
            DirectCast(MyBase.Clone(), VDataGridViewMultiColumnComboBoxColumn)
        If cb IsNot Nothing Then
            cb.AutoCompleteCustomSource = AutoCompleteCustomSource
            cb.AutoCompleteMode = AutoCompleteMode
            cb.AutoCompleteSource = AutoCompleteSource
            cb.BindingColumn = BindingColumn
            cb.ColumnWidth = ColumnWidth
            cb.DataSource = DataSource
            cb.DropDownHeight = DropDownHeight
            cb.DropDownStyle = DropDownStyle
            cb.MaxDropDownItems = MaxDropDownItems
            cb.DataMember = DataMember
            cb.DisplayMember = DisplayMember
            cb.ValueMember = ValueMember
            cb.Items = Items
        End If
        Return cb
    End Function
End Class
End Namespace
