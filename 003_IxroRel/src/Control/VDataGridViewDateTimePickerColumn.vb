' A DataGridView column whose template cell is the date-time picker cell. It keeps two display
' settings for the column: a format string and a DateTimePickerFormat. Clone copies both onto the
' base copy so that a cloned column keeps them.
Namespace Control
Public Class VDataGridViewDateTimePickerColumn
    Inherits DataGridViewColumn

    ''' <summary>
    ''' "d" is the .NET standard short date pattern, which matches the Short picker default below.
    ''' </summary>
    Private _Format As String = "d"

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Nothing is accepted. Any other template must be the picker cell type or a subclass
            ' of it; otherwise InvalidCastException is thrown before the base template changes.
            If value IsNot Nothing AndAlso _
              Not GetType(VDataGridViewDateTimePickerCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a DateTimePicker Cell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Public Sub New()
        MyBase.New(New VDataGridViewDateTimePickerCell())
    End Sub

    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property

    Private _dtpFormat As DateTimePickerFormat = DateTimePickerFormat.Short
    Public Property DateTimePickerFormat() As DateTimePickerFormat
        Get
            Return _dtpFormat
        End Get
        Set(ByVal value As DateTimePickerFormat)
            _dtpFormat = value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim dataGridViewColumn As VDataGridViewDateTimePickerColumn =
        DirectCast(MyBase.Clone(), VDataGridViewDateTimePickerColumn)
        If dataGridViewColumn IsNot Nothing Then
            dataGridViewColumn.Format = Format
            dataGridViewColumn.DateTimePickerFormat = DateTimePickerFormat
        End If
        Return dataGridViewColumn

    End Function
End Class
End Namespace
