' A DataGridView column for multi-type text box cells that carries one setting, TextboxType, which
' defaults to Any. Clone copies that setting so a cloned column keeps the same text box type.
Imports System.ComponentModel

Namespace Control
Public Class VDataGridViewMultiTypeTextBoxColumn
    Inherits DataGridViewColumn


    Public Sub New()
        MyBase.New(New VDataGridViewMultiTypeTextBoxCell())
    End Sub

    Private _TextBoxType As MultiTypeTextBox.TextBoxSpecialField = MultiTypeTextBox.TextBoxSpecialField.[Any]
    ''' <summary>
    ''' Browsable and EditorBrowsable Always keep the property visible in the designer's property
    ''' grid and in code completion.
    ''' </summary>
    <Browsable(True)> <EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property TextboxType() As MultiTypeTextBox.TextBoxSpecialField
        Get
            Return _TextBoxType
        End Get
        Set(ByVal value As MultiTypeTextBox.TextBoxSpecialField)
            _TextBoxType = value
        End Set
    End Property


    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Only Nothing, the multi-type text box cell or a subclass of it may become the
            ' template; anything else throws InvalidCastException.
            If value IsNot Nothing AndAlso _
              Not GetType(VDataGridViewMultiTypeTextBoxCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a MultiTypeTextBox Cell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim dataGridViewColumn As VDataGridViewMultiTypeTextBoxColumn = _
        DirectCast(MyBase.Clone(), VDataGridViewMultiTypeTextBoxColumn)
        If dataGridViewColumn IsNot Nothing Then
            dataGridViewColumn.TextboxType = TextboxType
        End If
        Return dataGridViewColumn
    End Function
End Class
End Namespace
