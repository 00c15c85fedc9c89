' A DataGridView column whose template is a track bar cell. It adds no settings, so Clone returns
' the base copy cast to this type.
Namespace Control
Public Class VDataGridViewTrackBarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New VDataGridViewTrackBarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Only Nothing, the track bar cell or a subclass of it may become the template;
            ' anything else throws InvalidCastException.
            If value IsNot Nothing AndAlso _
              Not GetType(VDataGridViewTrackBarCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a TrackBar Cell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim dataGridViewColumn As VDataGridViewTrackBarColumn =
        DirectCast(MyBase.Clone(), VDataGridViewTrackBarColumn)
        If dataGridViewColumn IsNot Nothing Then
        End If
        Return dataGridViewColumn
    End Function
End Class
End Namespace
