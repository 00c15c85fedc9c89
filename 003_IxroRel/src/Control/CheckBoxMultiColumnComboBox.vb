' Drop-down list whose entries each carry a check box; the checked entries' display texts are
' joined into the control's Text. Setting DataSource sizes a per-row state array and clears the
' joined text. OnMeasureItem then fills that array lazily, one entry per row index. A space key
' press, or a SetItemChecked call, goes through ChangeCheckState. ChangeCheckState edits the
' joined text, raises CheckChanged and redraws the row, and OnDrawItem paints each box from the
' stored state.
Imports System.Windows.Forms

Namespace Control
Public Class CheckBoxMultiColumnComboBox
    Inherits MultiColumnComboBox
#Region "DLLImports"
    Private Declare Auto Function GetWindow Lib "user32.dll" (ByVal hwnd As System.IntPtr, ByVal wCmd As Integer) As System.IntPtr
    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Boolean, ByVal lParam As Integer) As Integer
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Auto Function FindWindowEx Lib "user32.dll" (ByVal parentHandle As IntPtr, ByVal childAfter As IntPtr, ByVal lclassName As String, ByVal windowTitle As String) As IntPtr
#End Region

#Region "Delegate Declarations"
    ''' <summary>
    ''' Represent a method that handles <see cref="CheckChanged"/>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">Event object that will contains 
    ''' Value, PreviousState and CurrentState of the object</param>
    Public Delegate Sub CheckChangedEventHandler(sender As Object, e As CheckChangedEventArgs)
#End Region

#Region "Logical Declarations"

    ''' <summary>
    ''' Is triggered when an item if checked/unchecked
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Event CheckChanged As CheckChangedEventHandler
    ''' <summary>
    ''' Invokes CheckChanged method
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub OnCheckChanged(ByVal e As CheckChangedEventArgs)
        RaiseEvent CheckChanged(Me, e)
    End Sub
    ''' <summary>
    ''' Represent every items _DataSource.
    ''' It will handle the state of every items(Checked, Unchecked, Indeterminate)
    ''' </summary>
    ''' <remarks>Index given by OnMeasureItem will be used as 
    ''' lookup key to access this object</remarks>
    Private _ItemList() As CheckBoxItems
    ''' <summary>
    ''' Holds the Text shown for the checked rows: each display value in double quotes, separated by
    ''' ", ", for example "A", "B". ChangeCheckState appends to it and cuts from it; a new
    ''' DataSource replaces it with an empty builder.
    ''' </summary>
    Private sb As New Text.StringBuilder
#End Region
 
    ''' <summary>
    ''' Gets or sets data that will fullfill a <see cref="MultiColumnComboBox"/>.
    ''' Data will be copied to member variable when this method is called upon datasource set
    ''' </summary>
    ''' <value>Object that satisfy <example>Object = Ilist Or Object = DataTable</example></value>
    Public Overloads Property DataSource As Object
        Set(value As Object)

            ' Only IList and DataTable sources resize the state array. A fresh array has every
            ' slot Nothing, so every earlier check state is dropped. A zero-row source gives an
            ' empty array (upper bound -1). Any other source type keeps the old array and text.
            If TypeOf value Is IList Then
                'Initialize the array based on value of value
                Dim _Value As IList = CType(value, IList)
                ReDim _ItemList(_Value.Count - 1)
                sb = New Text.StringBuilder
            ElseIf TypeOf value Is DataTable Then
                Dim _Value As DataTable = CType(value, DataTable)
                ReDim _ItemList(_Value.Rows.Count - 1)
                sb = New Text.StringBuilder
            End If
            MyBase.DataSource = value
            Refresh()
            Update()
        End Set
        Get
            Return MyBase.DataSource
        End Get
    End Property


    ''' <summary>
    ''' Creates the state entry for a row the first time that row is measured, starting it
    ''' Unchecked. Later measurements keep the stored check state but rebind Item and Index to the
    ''' current row at that position. Rows never measured have no entry, so SetItemChecked and
    ''' CheckedItems pass over them.
    ''' </summary>
    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)
        'Determine that dataSource is either IList or DataTable
        If TypeOf DataSource Is IList Then
            Dim _DataSource As IList = CType(DataSource, IList)
            Dim Obj As Object = _DataSource(e.Index)
            If _ItemList(e.Index) Is Nothing Then
                _ItemList(e.Index) = New CheckBoxItems With {.CheckState = CheckState.Unchecked _
                        , .Item = Obj _
                        , .Index = e.Index}
            Else
                _ItemList(e.Index).Index = e.Index
                _ItemList(e.Index).Item = Obj
            End If

        ElseIf TypeOf DataSource Is DataTable Then
            Dim _DataSource As DataTable = CType(DataSource, DataTable)
            Dim Obj As DataRow = _DataSource.Rows(e.Index)
            If _ItemList(e.Index) Is Nothing Then
                _ItemList(e.Index) = New CheckBoxItems With {.CheckState = CheckState.Unchecked _
                        , .Item = Obj _
                        , .Index = e.Index}
            Else
                _ItemList(e.Index).Index = e.Index
                _ItemList(e.Index).Item = Obj
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles one row: Checked becomes Unchecked, and both Unchecked and Indeterminate become
    ''' Checked.
    ''' </summary>
    Private Sub SetState(ByVal ite As CheckBoxItems)
        If ite.CheckState = CheckState.Checked Then
            SetItemChecked(ite.Index, CheckState.Unchecked)

        ElseIf ite.CheckState = CheckState.Unchecked Then
            SetItemChecked(ite.Index, CheckState.Checked)
        ElseIf ite.CheckState = CheckState.Indeterminate Then
            SetItemChecked(ite.Index, CheckState.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Set the State of the object based on its <see cref="CheckBoxItems.Index"/>
    ''' </summary>
    ''' <param name="index">Index</param>
    ''' <param name="CheckState">State</param>
    ''' <remarks>If given index cannot be found on member variable <see cref="_ItemList"/></remarks>
    Public Sub SetItemChecked(ByVal index As Integer,
                              ByVal CheckState As CheckState)

        ' Looks the entry up by its stored Index rather than by array position and skips empty
        ' slots. An index with no entry, or a state equal to the current one, leaves everything
        ' unchanged and raises no event.
        Dim q = From ite As CheckBoxItems In _ItemList
                Where ite IsNot Nothing AndAlso ite.Index = index
                Select ite
        If q.Count > 0 Then
            Dim CheckItem As CheckBoxItems = q.ToList(0)
            If CheckItem.CheckState <> CheckState Then
                ChangeCheckState(CheckItem, CheckState)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Return all item with State = <see cref="CheckState.Checked"/>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Represent all of the items with State = <see cref="CheckState.Checked"/></remarks>
    Public ReadOnly Property CheckedItems As IList(Of Object)
        Get
            ' Returns the underlying row objects (list items or DataRows) of checked entries, in
            ' array order, as a new list on each read.
            Dim q = From ite As CheckBoxItems In _ItemList
                    Where ite IsNot Nothing AndAlso ite.CheckState = CheckState.Checked
                    Select ite.Item

            Return q.ToList
        End Get
    End Property
 
    Private Sub ChangeCheckState(ByVal ite As CheckBoxItems, ByVal state As System.Windows.Forms.CheckState)
        Dim PreviousState As CheckState = ite.CheckState

        ' Unchecking finds the quoted display text in the joined text and removes it together with
        ' a ", " separator where one exists. For example, from "A", "B", unchecking A finds it at
        ' 0; 0+3+2 = 5 is within the length 8, so 5 characters are removed, leaving "B".
        ' Unchecking B instead finds it at 5; 5+3 equals the length, so 5 characters are removed
        ' from position 3, leaving "A".
        If ite.CheckState = CheckState.Checked Then
            ite.CheckState = CheckState.Unchecked
            Dim q As String = """" & IxroRel.Objects.Reflection.GetObjectPropertyValue(ite.Item, DisplayMember).ToString & """"
            Dim indexOf As Integer = sb.ToString.IndexOf(q)

            If indexOf = 0 Then
                If indexOf + q.ToString.Length + 2 <= sb.ToString.Length Then
                    sb = sb.Remove(indexOf, q.Length + 2)
                Else
                    sb = sb.Remove(indexOf, q.Length)
                End If
            ElseIf indexOf > -1 Then
                If indexOf - 2 <= -1 Then
                    sb = sb.Remove(indexOf, q.Length)
                ElseIf indexOf + q.Length = sb.ToString.Length Then
                    sb = sb.Remove(indexOf - 2, q.Length + 2)
                ElseIf indexOf + q.Length - 2 >= sb.ToString.Length Then
                    sb = sb.Remove(indexOf - 2, q.Length)
                Else
                    sb = sb.Remove(indexOf - 2, q.Length + 2)
                End If
            End If
        ElseIf state = CheckState.Checked Then
            ite.CheckState = CheckState.Checked
            Dim q As String = IxroRel.Objects.Reflection.GetObjectPropertyValue(ite.Item, DisplayMember).ToString

            ' The entry is already marked Checked at this point, so the count includes it. A
            ' separator is added only when another row was checked before: with one row already
            ' checked the count is 2, giving "A", "B"; with none it is 1, giving just "B".
            If CheckedItems.Count > 1 Then
                sb.Append(", ")
            End If
            sb.Append("""" & q & """")
        End If
        ' Whatever the branch above did, the entry ends in the requested state, and that state is
        ' reported as CurrentState in the event.
        ite.CheckState = state

        OnCheckChanged(New CheckChangedEventArgs(ite.Index, ite.Item, PreviousState, ite.CheckState))

        ' Setting SelectedIndex to -1 and then back forces a selection-change notification even
        ' when the row was already selected. OnSelectedIndexChanged copies the joined text into
        ' Text. Text is then set again, trimmed, and the caret is moved to its end.
        RefreshItem(ite.Index)
        SelectedIndex = -1
        SelectedIndex = ite.Index
        Text = sb.ToString.Trim
        Me.Select(Text.Length, 1)
    End Sub

    ''' <summary>
    ''' With the list open, only Up and Down reach the base handling. Every other key is marked
    ''' handled, and with the list closed all keys are.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        If DroppedDown = True Then
            If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
            Else
                e.Handled = True
            End If
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Space toggles the highlighted row through SetState. Every key press is marked handled, so
    ''' typed characters never edit Text.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.KeyChar = " "c AndAlso SelectedIndex > -1 Then
            ' Indexes the state array by position. This assumes the selected row was already
            ' measured, so that its entry exists.
            Dim ite As CheckBoxItems = _ItemList(SelectedIndex)
            SetState(ite)
        End If
        e.Handled = True
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' When this message arrives, the list is forced open before base processing, so it stays
        ' dropped down while rows are toggled.
        If m.Msg = &H134 Then
            DroppedDown = True
        End If
        MyBase.WndProc(m)
    End Sub
 
    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As System.EventArgs)
        MyBase.OnSelectionChangeCommitted(e)

    End Sub
 
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        ' Keeps Text showing the checked rows instead of the selected row's own text.
        Text = sb.ToString
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
    
    End Sub
 
    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)
        
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)

    End Sub
 
    Protected Overrides Sub OnDropDownClosed(ByVal e As System.EventArgs)
        MyBase.OnDropDownClosed(e)

    End Sub
 
    Protected Overrides Sub OnTextUpdate(ByVal e As System.EventArgs)
        MyBase.OnTextUpdate(e)

    End Sub
    
    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        MyBase.OnDropDown(e)

    End Sub

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)

    End Sub

    ''' <summary>
    ''' Paints the check box at each row's top-left corner, after the base drawing. A selected row
    ''' also gets a 15-pixel control-coloured strip and a focus rectangle. Index -1 draws nothing
    ''' further. The designer and rows beyond the state array show an unchecked box, and
    ''' Indeterminate is painted with the CheckedPressed style.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        Dim r As Rectangle = e.Bounds
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(SystemBrushes.Control, 0, r.Y, 15, r.Height)
            e.DrawFocusRectangle()
        Else
        End If
        If e.Index = -1 Then
            Exit Sub
        End If
        CheckBoxRenderer.RenderMatchingApplicationState = True
        If DesignMode = True Then
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "", Me.Font, False, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
        Else
            If _ItemList.Count - 1 < e.Index Then
                CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "", Me.Font, False, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
            ElseIf _ItemList(e.Index).CheckState = System.Windows.Forms.CheckState.Checked Then
                CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "", Me.Font, False, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal)
            ElseIf _ItemList(e.Index).CheckState = CheckState.Indeterminate Then
                CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "", Me.Font, False, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedPressed)
            Else
                CheckBoxRenderer.DrawCheckBox(e.Graphics, New Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "", Me.Font, False, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
            End If
        End If
    End Sub
 
End Class
End Namespace
