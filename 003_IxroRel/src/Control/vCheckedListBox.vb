' Extends ListBox into a check-box list whose per-item check state lives in _ItemList, an array of
' CheckBoxItems indexed like the bound DataSource, which may be an IList or a DataTable. Setting
' DataSource sizes the array, and OnMeasureItem and OnDrawItem then fill or refresh each slot
' while keeping any state already set. Clicks on the selected row and the space key go through
' SetState to SetItemChecked, which changes the entry and raises CheckChanged. Drawing paints text
' or an image from DisplayMember, then a themed check box for the entry's state.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Data.Linq
Imports System.ComponentModel

Namespace Control
Public Class vCheckedListBox
    Inherits ListBox

    ''' <summary>
    ''' Chooses the cycle SetState uses; when False, a toggle never enters Indeterminate.
    ''' </summary>
    Dim _ThreeState As Boolean = False
    ''' <summary>
    ''' Pixel width of images drawn for an item; their height is ItemHeight, so a picture is scaled
    ''' into 10 by 15.
    ''' </summary>
    Dim _ImageWidth As Integer = 10
    ''' <summary>
    ''' One entry per source row, indexed by row position; slots stay Nothing until OnMeasureItem or
    ''' OnDrawItem fills them, and the array is Nothing when no IList or DataTable is bound.
    ''' </summary>
    Dim _ItemList() As CheckBoxItems
    ''' <summary>
    ''' Holds the selection while SetItemCheckedByValue borrows SelectedIndex to look up a value.
    ''' </summary>
    Dim _TempIdx As Integer = -1
    ''' <summary>
    ''' Row the last left click landed on; a second click on the same row toggles it. Starting at 0
    ''' means a first click on row 0 toggles at once.
    ''' </summary>
    Dim _LastSelectedIndex As Integer = 0

    Public Delegate Sub CheckChangedEventHandler(sender As Object, e As CheckChangedEventArgs)

    <Browsable(True)> Public Property ThreeState() As Boolean
        Get
            Return _ThreeState
        End Get
        Set(value As Boolean)
            _ThreeState = value
        End Set
    End Property
    Public Event CheckChanged As CheckChangedEventHandler

    Protected Sub OnCheckChanged(e As CheckChangedEventArgs)
        RaiseEvent CheckChanged(Me, e)
    End Sub
    ''' <summary>
    ''' OwnerDrawVariable makes the ListBox call OnMeasureItem per item, which is where _ItemList
    ''' slots get created; ItemHeight 15 also sets the drawn image height.
    ''' </summary>
    Public Sub New()
        Me.DrawMode = DrawMode.OwnerDrawVariable
        ItemHeight = 15
    End Sub
    Public ReadOnly Property CheckedItems As IList(Of Object)
        Get
            ' With no bound list a fresh empty list is returned. Slots not yet measured are
            ' Nothing and are skipped, so those items appear in none of the three lists.
            If _ItemList Is Nothing Then
                Return New List(Of Object)()
            End If
            Return _ItemList.Where(Function(p) p IsNot Nothing AndAlso p.CheckState = CheckState.Checked).[Select](Function(p) p.Item).ToList()
        End Get
    End Property
    Public ReadOnly Property UnCheckedItems As IList(Of Object)
        Get
            If _ItemList Is Nothing Then
                Return New List(Of Object)()
            End If
            Return _ItemList.Where(Function(p) p IsNot Nothing AndAlso p.CheckState = CheckState.Unchecked).[Select](Function(p) p.Item).ToList()
        End Get
    End Property
    Public ReadOnly Property IndeterminateCheckedItems As IList(Of Object)
        Get
            If _ItemList Is Nothing Then
                Return New List(Of Object)()
            End If
            Return _ItemList.Where(Function(p) p IsNot Nothing AndAlso p.CheckState = CheckState.Indeterminate).[Select](Function(p) p.Item).ToList()
        End Get
    End Property
    Public Overloads Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)
            ' Dropping the old entries first means no check state carries over to the new source;
            ' a source that is neither IList nor DataTable leaves _ItemList Nothing.
            ClearObjects()
            If TypeOf value Is IList Then
                Dim sourceList As IList

                sourceList = TryCast(value, IList)
                ' Slots are sized to the count but left Nothing: for 3 items ReDim (2) gives
                ' indexes 0 to 2, and an empty list gives a zero-length array.
                ReDim _ItemList(sourceList.Count - 1)
            ElseIf TypeOf value Is DataTable Then
                Dim sourceTable As DataTable
                sourceTable = TryCast(value, DataTable)
                ReDim _ItemList(sourceTable.Rows.Count - 1)
            End If
            ' Assigned after the array exists, since OnMeasureItem and OnDrawItem index into
            ' _ItemList when the bound items are laid out and painted.
            MyBase.DataSource = value
            Me.Refresh()
            Me.Update()

        End Set
    End Property
    Public Sub ClearObjects()
        _ItemList = Nothing
    End Sub

    ''' <summary>
    ''' The item takes the requested state. For a toggle, SetState picks the next one: in
    ''' three-state mode it goes Unchecked, Checked, Indeterminate, then back to Unchecked; in
    ''' two-state mode Indeterminate falls back to Unchecked.
    ''' </summary>
    Private Sub ChangeCheckState(ite As CheckBoxItems, state As CheckState)
        ' The previous state is kept for the event, which is raised only after the new state is
        ' stored, so handlers reading the list see the change.
        Dim old As CheckState = ite.CheckState
        ite.CheckState = state
        OnCheckChanged(New CheckChangedEventArgs(ite.Index, ite.Item, old, ite.CheckState))
        ' RefreshItem makes the list re-read this row, then Refresh repaints the control.
        MyBase.RefreshItem(ite.Index)
        MyBase.Refresh()
    End Sub
    Protected Overloads Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' Space toggles the selected row through the same cycle as a mouse click; the row's slot
        ' must already be filled.
        If e.KeyChar = " "c AndAlso SelectedIndex <> -1 Then
            Dim ite As CheckBoxItems = _ItemList(SelectedIndex)
            SetState(ite)
        End If
    End Sub
    Private Sub SetState(ite As CheckBoxItems)
        If _ThreeState Then
            If ite.CheckState = CheckState.Checked Then
                SetItemChecked(ite.Index, CheckState.Indeterminate)
            ElseIf ite.CheckState = CheckState.Unchecked Then
                SetItemChecked(ite.Index, CheckState.Checked)
            ElseIf ite.CheckState = CheckState.Indeterminate Then
                SetItemChecked(ite.Index, CheckState.Unchecked)
            End If
        Else
            If ite.CheckState = CheckState.Checked Then
                SetItemChecked(ite.Index, CheckState.Unchecked)
            ElseIf ite.CheckState = CheckState.Unchecked Then
                SetItemChecked(ite.Index, CheckState.Checked)
            ElseIf ite.CheckState = CheckState.Indeterminate Then
                SetItemChecked(ite.Index, CheckState.Unchecked)
            End If
        End If
    End Sub
    Public Sub SetItemChecked(index As Integer, CheckState As CheckState)
        ' The entry is found by its stored Index, not array position, so an index with no filled
        ' slot is ignored; _ItemList must not be Nothing, since Where throws on a null source.
        Dim list = _ItemList.Where(Function(p) p IsNot Nothing AndAlso p.Index = index).[Select](Function(p) p)
        If list.Count > 0 Then
            Dim ite As CheckBoxItems = list.ToList()(0)
            If ite.CheckState <> CheckState Then
                ChangeCheckState(ite, CheckState)
            End If
        End If
    End Sub
    Public Sub ForceChangeState(index As Integer, State As CheckState)
        Dim list = _ItemList.Where(Function(p) p IsNot Nothing AndAlso p.Index = index).[Select](Function(p) p)
        If list.Count > 0 Then
            Dim ite As CheckBoxItems = list.ToList()(0)
            If ite.CheckState <> State Then
                ' Unlike SetItemChecked, the event is raised before the new state is stored, so
                ' handlers reading the list still see the old state.
                OnCheckChanged(New CheckChangedEventArgs(ite.Index, ite.Item, ite.CheckState, State))
                ite.CheckState = State
                MyBase.RefreshItem(ite.Index)
                MyBase.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the row whose value matches through SelectedValue by selecting it briefly, then
    ''' puts the previous selection back.
    ''' </summary>
    Public Sub SetItemCheckedByValue(Value As Object, CheckState As CheckState)
        _TempIdx = SelectedIndex
        SelectedValue = Value
        Dim index As Integer = SelectedIndex
        SelectedIndex = _TempIdx

        ' No matching row leaves the index at -1 and the state untouched.
        If index = -1 Then
            Return
        End If
        Dim ite As CheckBoxItems = _ItemList(index)
        ' The state is written directly: no CheckChanged is raised and the row is not repainted
        ' here.
        If ite.CheckState <> CheckState Then
            ite.CheckState = CheckState
        End If
    End Sub

    Protected Overloads Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' The first click on a new row only selects it and records the index; a later click on
        ' that same row toggles it.
        If e.Button = MouseButtons.Left Then
            If _LastSelectedIndex = SelectedIndex Then
                If _LastSelectedIndex <> -1 Then
                    SetState(_ItemList(SelectedIndex))
                End If
            Else
                _LastSelectedIndex = SelectedIndex
            End If
        End If
    End Sub

    Protected Overloads Overrides Sub OnMeasureItem(e As MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)
        If TypeOf DataSource Is IList Then
            Dim sourceList As IList
            Dim value As Object

            sourceList = TryCast(DataSource, IList)
            value = sourceList(e.Index)
            ' Grows the array when the source has more items than at binding. Example: length 3
            ' and e.Index 4 gives ReDim Preserve (4), length 5, with slot 3 Nothing until
            ' measured.
            If e.Index >= _ItemList.Length Then
                ReDim Preserve _ItemList(e.Index)
            End If
            ' An existing slot keeps its CheckState while Index and Item are refreshed from the
            ' source, so the state stays with the position, not the item.
            If _ItemList(e.Index) Is Nothing Then
                _ItemList(e.Index) = New CheckBoxItems() With { _
                        .CheckState = CheckState.Unchecked, _
                        .Item = value, _
                        .Index = e.Index _
                    }
            Else
                _ItemList(e.Index).Index = e.Index
                _ItemList(e.Index).Item = value
            End If
        ElseIf TypeOf DataSource Is DataTable Then
            Dim sourceTable As DataTable
            Dim value As DataRow

            sourceTable = TryCast(DataSource, DataTable)
            value = sourceTable.Rows(e.Index)
            If e.Index >= _ItemList.Length Then
                ReDim Preserve _ItemList(e.Index)
            End If
            If _ItemList(e.Index) Is Nothing Then
                _ItemList(e.Index) = New CheckBoxItems() With { _
                        .CheckState = CheckState.Unchecked, _
                        .Item = value, _
                        .Index = e.Index _
                    }
            Else
                _ItemList(e.Index).Index = e.Index
                _ItemList(e.Index).Item = value
            End If
        End If
    End Sub

    Protected Overloads Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        If e.Index = -1 Then
            Return
        End If
        e.DrawBackground()
        ' Content starts 14 pixels in, leaving room for the check box drawn at the left edge
        ' afterwards.
        Dim startPos As Integer = 14

        Dim r As Rectangle = e.Bounds
        If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
            ' A selected row has the 15-pixel check box strip refilled with the control colour, so
            ' only the content area shows the highlight.
            e.Graphics.FillRectangle(SystemBrushes.Control, 0, r.Y, 15, r.Height)
            e.DrawFocusRectangle()
        End If
        If DataSource IsNot Nothing Then
            If TypeOf DataSource Is IList Then
                Dim sourceList As IList
                Dim value As Object

                sourceList = TryCast(DataSource, IList)
                value = sourceList(e.Index)
                If IsNumeric(value) Or TypeOf value Is String Then
                    e.Graphics.DrawString(value.ToString(), e.Font, New System.Drawing.SolidBrush(e.ForeColor), CSng(r.X + startPos), CSng(r.Y))
                    startPos += Width
                Else
                    ' Reads the DisplayMember property by reflection, or uses the item itself when
                    ' DisplayMember is empty.
                    Dim val As Object = If(String.IsNullOrEmpty(DisplayMember), value, value.GetType().GetProperty(DisplayMember).GetValue(value, Nothing))
                    ' Image, LINQ Binary and byte array values are drawn as pictures; anything
                    ' else is drawn as text, with Nothing and DBNull shown blank.
                    If Not (TypeOf val Is Image Or TypeOf val Is Binary Or TypeOf val Is Byte()) Then
                        If val Is Nothing Then
                            e.Graphics.DrawString("", e.Font, New System.Drawing.SolidBrush(e.ForeColor), r.X + startPos, r.Y)
                        ElseIf val Is DBNull.Value Then
                            e.Graphics.DrawString("", e.Font, New System.Drawing.SolidBrush(e.ForeColor), r.X + startPos, r.Y)
                        Else
                            e.Graphics.DrawString(val.ToString(), e.Font, New System.Drawing.SolidBrush(e.ForeColor), r.X + startPos, r.Y)
                        End If
                    ElseIf TypeOf val Is Image Then
                        e.Graphics.DrawImage(CType(val, Image), r.X + startPos, r.Y, _ImageWidth, ItemHeight)
                    ElseIf TypeOf val Is Binary Then
                        ' Binary and byte array values are decoded with Image.FromStream on every
                        ' paint, and the image and stream are disposed right after drawing.
                        Dim ms As MemoryStream = New MemoryStream(DirectCast(val, Binary).ToArray())
                        Dim img As Image = Image.FromStream(ms)
                        e.Graphics.DrawImage(img, r.X + startPos, r.Y, _ImageWidth, ItemHeight)
                        img.Dispose()
                        ms.Dispose()
                    ElseIf TypeOf val Is Byte() Then
                        Dim ms As MemoryStream = New MemoryStream(DirectCast(val, Byte()))
                        Dim img As Image = Image.FromStream(ms)
                        e.Graphics.DrawImage(img, r.X + startPos, r.Y, _ImageWidth, ItemHeight)
                        img.Dispose()
                        ms.Dispose()
                    End If
                End If
            ElseIf TypeOf DataSource Is DataTable Then
                Dim sourceTable As DataTable
                Dim value As DataRow

                sourceTable = TryCast(DataSource, DataTable)
                value = sourceTable.Rows(e.Index)
                ' Fills or refreshes the slot as OnMeasureItem does, keeping its CheckState, but
                ' without growing the array.
                If _ItemList(e.Index) Is Nothing Then
                    _ItemList(e.Index) = New CheckBoxItems() With { _
                            .CheckState = CheckState.Unchecked, _
                            .Item = value, _
                            .Index = e.Index _
                        }
                Else
                    _ItemList(e.Index).Index = e.Index
                    _ItemList(e.Index).Item = value
                End If
                ' DisplayMember is used as a column name of the row; only Image values are drawn
                ' as pictures here, so a byte array column is drawn as text.
                Dim val As Object = value(DisplayMember)
                If Not TypeOf val Is Image Then
                    If val Is Nothing Then
                        e.Graphics.DrawString("", e.Font, New System.Drawing.SolidBrush(e.ForeColor), r.X + startPos, r.Y)
                    ElseIf val Is DBNull.Value Then
                        e.Graphics.DrawString("", e.Font, New System.Drawing.SolidBrush(e.ForeColor), r.X + startPos, r.Y)
                    Else
                        e.Graphics.DrawString(val.ToString(), e.Font, New System.Drawing.SolidBrush(e.ForeColor), r.X + startPos, r.Y)
                    End If
                Else
                    e.Graphics.DrawImage(CType(val, Image), r.X + startPos, r.Y, _ImageWidth, ItemHeight)
                End If
            End If
        Else
            ' Without a bound source the designer paints nothing while run time throws, so a
            ' DataSource must be set before the control is shown.
            If Me.DesignMode Then
                Exit Sub
            End If
            Throw New Exception("Not Support")
        End If
        CheckBoxRenderer.RenderMatchingApplicationState = True
        ' The designer always shows unchecked boxes, as does a row past the end of _ItemList.
        If Me.DesignMode Then
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Drawing.Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "",
            MyBase.Font, False, CheckBoxState.UncheckedNormal)
        ElseIf _ItemList.Count - 1 < e.Index Then
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Drawing.Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "",
            MyBase.Font, False, CheckBoxState.UncheckedNormal)
        ElseIf _ItemList(e.Index).CheckState = CheckState.Checked Then
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Drawing.Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "",
            MyBase.Font, False, CheckBoxState.CheckedNormal)
        ElseIf _ItemList(e.Index).CheckState = CheckState.Indeterminate Then
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Drawing.Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "",
            MyBase.Font, False, CheckBoxState.MixedNormal)
        Else
            CheckBoxRenderer.DrawCheckBox(e.Graphics, New Drawing.Point(e.Bounds.X, e.Bounds.Y), e.Bounds, "",
            MyBase.Font, False, CheckBoxState.UncheckedNormal)
        End If
    End Sub
End Class
End Namespace
