' A DataGridView column for cells that combine a text box and a button. It stores the text box's
' maximum length and type, the button caption and three auto-complete options, and Clone copies
' all six onto the base copy. The custom source collection is copied by reference, so the original
' and the clone share one list.
Imports System.ComponentModel

Namespace Control
Public Class VDataGridViewTextboxButtonColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New VDataGridViewTextBoxButtonCell())


    End Sub

    ''' <summary>
    ''' The default is Int16.MaxValue, which is 32767 characters, even though the property is an
    ''' Integer.
    ''' </summary>
    Private _MaxLength As Integer = System.Int16.MaxValue
    Private _TextBoxType As MultiTypeTextBox.TextBoxSpecialField = MultiTypeTextBox.TextBoxSpecialField.[Any]
    ''' <summary>
    ''' "..." is the default caption for the button.
    ''' </summary>
    Private _ButtonText As String = "..."

    <Browsable(True)>
    Public Property MaxLength() As Integer
        Get
            Return _MaxLength
        End Get
        Set(ByVal value As Integer)
            _MaxLength = value
        End Set
    End Property

    <Browsable(True)>
    Public Property TextboxType() As MultiTypeTextBox.TextBoxSpecialField
        Get
            Return _TextBoxType
        End Get
        Set(ByVal value As MultiTypeTextBox.TextBoxSpecialField)
            _TextBoxType = value
        End Set
    End Property

    <Browsable(True)>
    Public Property ButtonText() As String
        Get
            Return _ButtonText
        End Get
        Set(ByVal value As String)
            _ButtonText = value
        End Set
    End Property


    <Browsable(True)>
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Nothing passes; any cell that is not the text box button cell or a subclass throws
            ' InvalidCastException.
            If value IsNot Nothing AndAlso _
              Not GetType(VDataGridViewTextBoxButtonCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a TextButtonCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property


    Public Overrides Function Clone() As Object
        Dim Column As VDataGridViewTextboxButtonColumn = _
        DirectCast(MyBase.Clone(), VDataGridViewTextboxButtonColumn)
        If Column IsNot Nothing Then
            Column.ButtonText = ButtonText
            Column.TextboxType = TextboxType
            Column.MaxLength = MaxLength

            ' Assigning the reference means that adding a suggestion to either column's list shows
            ' up in both.
            Column.AutoCompleteCustomSource = AutoCompleteCustomSource
            Column.AutoCompleteMode = AutoCompleteMode
            Column.AutoCompleteSource = AutoCompleteSource
        End If
        Return Column
    End Function

    Private WithEvents _AutoCompleteCustomSource As AutoCompleteStringCollection = New AutoCompleteStringCollection()
    ''' <summary>
    ''' These are auto-implemented with defaults. CustomSource means suggestions come from
    ''' AutoCompleteCustomSource, unlike the combo box column, which defaults to its list items.
    ''' </summary>
    Public Property AutoCompleteMode() As AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest
    Public Property AutoCompleteSource() As AutoCompleteSource = Windows.Forms.AutoCompleteSource.CustomSource

    Public Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get
            Return _AutoCompleteCustomSource
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            _AutoCompleteCustomSource = value
        End Set
    End Property
End Class
End Namespace
