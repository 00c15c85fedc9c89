' Combo box cell whose settings can be given per cell or left to its column. Each time editing
' starts, InitializeEditingControl copies the effective settings onto the grid's editing control:
' the cell's binding column, column widths, display and value members and data source when set,
' else the column's, plus the column's drop-down and auto-complete settings. DetachEditingControl
' saves the selection into SelectedItem, SelectedValue and SelectedIndex, then clears the bindings
' on the editing control, which the grid reuses for the next cell of this type. The value is kept
' as a string and shown as it is.
Imports System.Collections.Generic
Imports System.Windows.Forms
Namespace Control
Public Class VDataGridViewMultiColumnComboBoxCell : Inherits DataGridViewComboBoxCell
    ''' <summary>
    ''' Selection captured when the last edit ended; until then SelectedIndex is -1 and the other
    ''' two are Nothing.
    ''' </summary>
    Private _SelectedValue As Object = Nothing
    Private _SelectedItem As Object = Nothing
    Private _SelectedIndex As Integer = -1
    ''' <summary>
    ''' Per-cell settings for the editor's binding column and column widths; blank text falls back
    ''' to the column's.
    ''' </summary>
    Private _BindingColumn As String = ""
    Private _ColumnWidth As String = ""

    Public Sub New()
        MyBase.New()

        AutoComplete = True
    End Sub
   
    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle)


        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)


        Dim editControl As VDataGridViewMultiColumnComboBoxEditingControl = CType(Me.DataGridView.EditingControl, VDataGridViewMultiColumnComboBoxEditingControl)

        Dim col As VDataGridViewMultiColumnComboBoxColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), VDataGridViewMultiColumnComboBoxColumn)

        editControl.MaxDropDownItems = col.MaxDropDownItems
        ' Assigned from the cell first and replaced by the column's value when the cell's is
        ' blank, so the editor keeps nothing from the previous cell.
        editControl.BindingColumn = Me.BindingColumn
        If Me.BindingColumn.Trim = "" Then editControl.BindingColumn = col.BindingColumn

        ' With no DisplayMember on the cell, the column's is used and also written back to the
        ' cell, but only when the editor's current value differs; if it already matches, the
        ' cell's stays empty.
        If Me.DisplayMember Is Nothing OrElse Me.DisplayMember = "" Then
            If editControl.DisplayMember <> col.DisplayMember Then
                editControl.DisplayMember = col.DisplayMember
                Me.DisplayMember = col.DisplayMember
            End If
        Else
            If editControl.DisplayMember <> Me.DisplayMember Then

                editControl.DisplayMember = Me.DisplayMember
            End If
        End If

        ' Same rule as for DisplayMember, applied to ValueMember.
        If Me.ValueMember Is Nothing OrElse Me.ValueMember = "" Then
            If editControl.ValueMember <> col.ValueMember Then
                editControl.ValueMember = col.ValueMember
                Me.ValueMember = col.ValueMember
            End If
        Else
            If editControl.ValueMember <> Me.ValueMember Then

                editControl.ValueMember = Me.ValueMember
            End If
        End If


        editControl.DropDownHeight = col.DropDownHeight
        If editControl.DropDownStyle <> col.DropDownStyle Then editControl.DropDownStyle = col.DropDownStyle
        editControl.ColumnWidth = Me.ColumnWidth
        If Me.ColumnWidth.Trim = "" Then editControl.ColumnWidth = col.ColumnWidth
        If editControl.AutoCompleteMode <> col.AutoCompleteMode Then
            editControl.AutoCompleteMode = col.AutoCompleteMode
        End If
        If editControl.AutoCompleteSource <> col.AutoCompleteSource Then
            editControl.AutoCompleteSource = col.AutoCompleteSource
        End If
        editControl.AutoCompleteCustomSource = col.AutoCompleteCustomSource

        ' A cell data source wins. Otherwise the column's is given to the editor and stored on the
        ' cell, and the assignment is skipped when the editor already holds the same object, so it
        ' is not rebound.
        If DataSource IsNot Nothing Then
            If DataSource Is editControl.DataSource Then
            Else
                editControl.DataSource = DataSource
            End If
        Else
            If editControl.DataSource Is col.DataSource Then
            Else
                editControl.DataSource = col.DataSource
                DataSource = col.DataSource
            End If

        End If

        ' Without any data source the editor's list is rebuilt from the cell's Items, or the
        ' column's when the cell has none; with both empty it stays empty.
        If editControl.DataSource Is Nothing Then
            editControl.Items.Clear()
            If Items.Count > 0 Then
                editControl.Items.AddRange(Items.Cast(Of Object)().Select(Function(p) p).ToArray())
            ElseIf col.Items.Count > 0 Then
                editControl.Items.AddRange(col.Items.Cast(Of Object)().Select(Function(p) p).ToArray())
            End If
           
        End If

       

        ' Nothing shows DefaultNewRowValue, an empty string, as DBNull does; other values go in
        ' through CStr.
        If Me.Value Is Nothing Then
            editControl.Text = DefaultNewRowValue

        ElseIf Me.Value Is DBNull.Value Then
            editControl.Text = ""
        Else
            editControl.Text = CStr(Me.Value)
        End If

    End Sub

    Public Overrides Sub DetachEditingControl()


        Dim editControl As VDataGridViewMultiColumnComboBoxEditingControl = CType(Me.DataGridView.EditingControl, VDataGridViewMultiColumnComboBoxEditingControl)

        ' Read before the data source is cleared below, while the editor still holds the selection
        ' made in this edit.
        Me._SelectedItem = editControl.SelectedItem
        Me._SelectedValue = editControl.SelectedValue
        Me._SelectedIndex = editControl.SelectedIndex


        ' Clearing these leaves no binding of this cell on the shared editing control for the next
        ' cell that uses it.
        editControl.DataSource = Nothing
        editControl.BindingColumn = ""

        editControl.DisplayMember = ""
        editControl.ValueMember = ""
        editControl.ColumnWidth = ""
        MyBase.DetachEditingControl()
    End Sub

   
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(VDataGridViewMultiColumnComboBoxEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(String)
        End Get
    End Property

    ''' <summary>
    ''' Returns the value's own text instead of the base combo lookup among the items, so a value
    ''' missing from the list is still shown; Nothing passes through.
    ''' </summary>
    Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle, valueTypeConverter As System.ComponentModel.TypeConverter, formattedValueTypeConverter As System.ComponentModel.TypeConverter, context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object
        If value IsNot Nothing Then
            Return value.ToString
        Else
            Return value
        End If
    End Function

    Public Property BindingColumn As String
        Get
            Return _BindingColumn
        End Get
        Set(value As String)
            _BindingColumn = value
        End Set
    End Property
    Public Property ColumnWidth As String
        Get
            Return _ColumnWidth
        End Get
        Set(value As String)
            _ColumnWidth = value
        End Set
    End Property
   
    Public Overridable ReadOnly Property SelectedValue() As Object
        Get
            Return _SelectedValue
        End Get

    End Property
    Public Overridable ReadOnly Property SelectedItem() As Object
        Get
            Return _SelectedItem
        End Get
    End Property
    Public Overridable ReadOnly Property SelectedIndex() As Integer
        Get
            Return _SelectedIndex
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return ""
        End Get
    End Property
End Class
End Namespace
