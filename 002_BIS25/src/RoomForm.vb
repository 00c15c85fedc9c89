' Edits one room record in a dialog that runs in one of three modes, Add, Edit or View, chosen
' through Status before the form loads. On load the product and room-status combo boxes are bound
' first. The fields are then filled from EditedObject in Edit, from the old-object XML of
' EditedUserLog in View, or left blank in Add. A list of ten additional-price levels, numbered 1
' to 10, travels with the room, and level 1 is kept equal to the additional-price text box. Saving
' writes the room and its levels together, and closing refreshes the global room list once
' anything was saved.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class RoomForm

    ''' <summary>
    ''' Form mode; None is the starting value, and Save does nothing in None or View.
    ''' </summary>
    Public Enum StatusForm
        [Add]
        Edit
        View
        None
    End Enum

    Private _EditedObject As Room
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Set after any successful save and never reset, so FormClosing still refreshes rooms even
    ''' when the form finally closes with Cancel.
    ''' </summary>
    Private _RoomsSaved As Boolean = False
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Event StatusFormChanged(sender As Object, e As RoomForm.StatusForm)
    Private _state As RoomForm.StatusForm = RoomForm.StatusForm.None
    Public Property EditedObject() As Room
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Room)
            _EditedObject = value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires before _state is updated, so handlers must read the new mode from
            ' the argument, not from Status.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Close always ends with Cancel. Rooms are refreshed only if a room was saved earlier.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseProductButton.BackColor = MainForm.ThemeColor
        BrowseSalesPriceButton.BackColor = MainForm.ThemeColor
        ' Maps the stored transparency percentage to the 0–1 opacity range; for example, a setting
        ' of 85 gives 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Private Sub CategoryForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so the instance cannot be shown again after Close.
        Dispose()
    End Sub
    Private Sub CategoryForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Example: two Save & Continue runs followed by Close leave DialogResult at Cancel, but
        ' _RoomsSaved is True, so RefreshRooms still runs.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _RoomsSaved Then
            BISGlobalFunction.RefreshRooms()
        End If
    End Sub
    ''' <summary>
    ''' EditedObject must be set beforehand, and the combo boxes must already be bound so that
    ''' SelectedValue can match an item.
    ''' </summary>
    Public Sub LoadData()
        ' Both save buttons follow the update permission on the rooms table.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Rooms, BISFramework.Query.ObjectTypes.Table)
        NextButton.Enabled = SaveButton.Enabled
        CategoryNameMultiTypeTextBox.Text = _EditedObject.RoomName
        If Not _EditedObject.ProductNo Is Nothing Then
            ProductMultiColumnComboBox.SelectedValue = _EditedObject.ProductNo
        End If
        RoomStatusMultiColumnComboBox.SelectedValue = _EditedObject.RoomStatusNo
        AdditionalPriceMultiTypeTextBox.Text = _EditedObject.AdditionalPrice.ToString(DecimalFormat)

        ' Loads the stored price levels of this room, filtered by RoomNo.
        _SalesPrice = SQL.SelectTable(Of RoomAdditionalPriceLevel)(DbColumns.RoomNo & "=" & _EditedObject.RoomNo, -1, "")

        ' Exactly ten levels are expected. Any other count, for example 7 rows, is discarded and
        ' replaced by levels 1 to 10 at price 0.
        If _SalesPrice.Count <> 10 Then
            _SalesPrice.Clear()
            For i As Integer = 1 To 10
                Dim objSLevel As New RoomAdditionalPriceLevel
                objSLevel.AdditionalPrice = 0
                objSLevel.AdditionalPriceLevelNo = i
                _SalesPrice.Add(objSLevel)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows a logged snapshot. The first Room in the deserialized list supplies the fields, and
    ''' every RoomAdditionalPriceLevel in the list becomes the level list. A null or empty list, or
    ''' one without a Room, changes nothing.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim objCategory As Room = Allobj.OfType(Of Room).FirstOrDefault
            If objCategory Is Nothing Then Return
            CategoryNameMultiTypeTextBox.Text = objCategory.RoomName
            If Not objCategory.ProductNo Is Nothing Then
                ProductMultiColumnComboBox.SelectedValue = objCategory.ProductNo
            End If
            RoomStatusMultiColumnComboBox.SelectedValue = objCategory.RoomStatusNo
            AdditionalPriceMultiTypeTextBox.Text = objCategory.AdditionalPrice.ToString(DecimalFormat)
            _SalesPrice = Allobj.OfType(Of RoomAdditionalPriceLevel).ToList

            ' Applies the same ten-level rule as LoadData.
            If _SalesPrice.Count <> 10 Then
                _SalesPrice.Clear()
                For i As Integer = 1 To 10
                    Dim objSLevel As New RoomAdditionalPriceLevel
                    objSLevel.AdditionalPrice = 0
                    objSLevel.AdditionalPriceLevelNo = i
                    _SalesPrice.Add(objSLevel)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The order matters here: the combo boxes are bound before any mode writes values into them.
    ''' </summary>
    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        Call BindProductToComboBox(ProductMultiColumnComboBox, Nothing, False, DbColumns.ProductTypeNo & " =" & 3)
        Call BindRoomStatusToComboBox(RoomStatusMultiColumnComboBox)
        ' Selects the first status as the default; Edit and View overwrite it.
        RoomStatusMultiColumnComboBox.SelectedIndex = 0


        If _state = StatusForm.Edit Then
            LoadData()
        ElseIf _state = StatusForm.View Then
            ' With no log or no old object, the fields keep their defaults, and saving is still
            ' disabled below.
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim xmlString = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(xmlString)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _state = StatusForm.Add Then
            ' Add mode starts from ten levels priced at 0.
            _SalesPrice = New List(Of RoomAdditionalPriceLevel)

            For i As Integer = 1 To 10
                Dim objSLevel As New RoomAdditionalPriceLevel
                objSLevel.AdditionalPrice = 0
                objSLevel.AdditionalPriceLevelNo = i
                _SalesPrice.Add(objSLevel)
            Next
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Edit and None both fall to the last branch.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As RoomForm.StatusForm) Handles Me.StatusFormChanged
        If e = RoomForm.StatusForm.[Add] Then
            Me.Text = "Room [Baru]"
        ElseIf e = RoomForm.StatusForm.View Then
            Me.Text = "Room [View]"
        Else
            Me.Text = "Room [Ubah]"
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form for another new room after Save &amp; Continue and rebuilds the ten
    ''' zero-priced levels.
    ''' </summary>
    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
        ProductMultiColumnComboBox.SelectedIndex = -1
        RoomStatusMultiColumnComboBox.SelectedIndex = 0
        AdditionalPriceMultiTypeTextBox.Clear()
        If _SalesPrice IsNot Nothing Then _SalesPrice.Clear()
        For i As Integer = 1 To 10
            Dim objSLevel As New RoomAdditionalPriceLevel
            objSLevel.AdditionalPrice = 0
            objSLevel.AdditionalPriceLevelNo = i
            _SalesPrice.Add(objSLevel)
        Next
    End Sub
    ''' <summary>
    ''' Validates the fields, then writes the room together with its price levels. IsNext selects
    ''' the Save &amp; Continue behaviour.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        If _state <> StatusForm.View _
         And _state <> StatusForm.None Then
            ' Checks run in order: the name must be non-blank, then a room status must be
            ' selected.
            If CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRoomNameWarning()
                CategoryNameMultiTypeTextBox.Focus()
            ElseIf RoomStatusMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowRequestInfoNameWarning()
                RoomStatusMultiColumnComboBox.Focus()

            Else
                If AdditionalPriceMultiTypeTextBox.Text.Trim = "" Then
                    ' A blank additional price is saved as 0.
                    AdditionalPriceMultiTypeTextBox.Text = 0
                End If

                Dim objTmp As New Room
                If _state = StatusForm.Add Then
                    objTmp.RoomNo = SQL.GenerateNo(DbTable.Rooms, DbColumns.RoomNo)
                Else
                    objTmp.RoomNo = _EditedObject.RoomNo
                    ' Edit re-reads the stored row. If the room no longer exists, the user may
                    ' re-save it as new, which switches to Add and keeps the old RoomNo, or abort
                    ' the save.
                    Dim FindObj = SQL.SelectObject(Of Room)(DbColumns.RoomNo, _EditedObject.RoomNo, "")
                    If FindObj Is Nothing Then
                        If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    Else
                        _EditedObject = FindObj
                        ' objTmp and _EditedObject now refer to the same Room, so the field
                        ' updates below also change _EditedObject.
                        objTmp = FindObj

                    End If
                End If
                objTmp.RoomName = CategoryNameMultiTypeTextBox.Text
                If Not ProductMultiColumnComboBox.SelectedValue Is Nothing Then
                    objTmp.ProductNo = ProductMultiColumnComboBox.SelectedValue
                Else
                    objTmp.ProductNo = Nothing
                End If
                objTmp.RoomStatusNo = RoomStatusMultiColumnComboBox.SelectedValue

                objTmp.AdditionalPrice = AdditionalPriceMultiTypeTextBox.Text

                ' Every level is stamped with the room number, and level 1 takes the text box
                ' value, so the two stay in step.
                For Each mObj In _SalesPrice
                    If mObj.AdditionalPriceLevelNo = 1 Then
                        mObj.AdditionalPrice = AdditionalPriceMultiTypeTextBox.TextToDecimal
                    End If
                    mObj.RoomNo = objTmp.RoomNo
                Next

                Dim result As Boolean = False

                Dim lstroom As New List(Of Room)

                ' Status may have switched to Add above; in that case this branch inserts the
                ' room.
                If _state = StatusForm.Add Then
                    result = SQL.SaveRoom(objTmp, _SalesPrice, Nothing, True)
                Else

                    Dim xelementRoom As XElement = Nothing
                    lstroom.Add(_EditedObject)
                    ' The edit path deletes the existing room first and then saves it again with
                    ' False, passing the same xelementRoom variable to both calls.
                    SQL.DeleteRoomWithSP(lstroom, xelementRoom, False)
                    result = SQL.SaveRoom(objTmp, _SalesPrice, xelementRoom, False)
                End If
                If result Then
                    _RoomsSaved = True
                    If IsNext Then
                        ' Yes keeps the form open in Add mode with cleared fields; No closes the
                        ' form with OK.
                        If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                            _EditedObject = Nothing
                            ClearField()
                        Else
                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    MessageBox.ShowSaveFailed()
                End If
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub BrowseProductButton_Click(sender As Object, e As EventArgs) Handles BrowseProductButton.Click
        Dim mForm As New BrowseForm
        mForm.BrowseType = BrowseForm.BrowseTypes.Products
        If mForm.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The cast relies on the browse dialog returning a Product for the Products browse
            ' type.
            ProductMultiColumnComboBox.SelectedValue = CType(mForm.SelectedObject, Product).ProductNo
        End If
        mForm.Dispose()
    End Sub

    ''' <summary>
    ''' Holds the price levels of the room being edited; level 1 mirrors the additional-price text
    ''' box.
    ''' </summary>
    Private _SalesPrice As List(Of RoomAdditionalPriceLevel)
    Private Sub BrowseSalesPriceButton_Click(sender As Object, e As EventArgs) Handles BrowseSalesPriceButton.Click
        Dim form As New SalesPriceLevelForm
        form.Tipe = SalesPriceLevelForm.PriceTypes.RoomPrice
        ' Before the dialog opens, the text box value is pushed into level 1, and level 1 is added
        ' if it is missing; blank text counts as 0.
        Dim lst1 = (From p In _SalesPrice
                         Where p.AdditionalPriceLevelNo = 1
                         Select p)

        If lst1.Count > 0 Then
            If AdditionalPriceMultiTypeTextBox.Text.Trim = "" Then
                lst1.ToList(0).AdditionalPrice = 0
            Else
                lst1.ToList(0).AdditionalPrice = AdditionalPriceMultiTypeTextBox.TextToDecimal
            End If
        Else
            Dim sLevel As New RoomAdditionalPriceLevel
            If AdditionalPriceMultiTypeTextBox.Text.Trim = "" Then
                sLevel.AdditionalPrice = 0
            Else
                sLevel.AdditionalPrice = AdditionalPriceMultiTypeTextBox.TextToDecimal
            End If

            sLevel.AdditionalPriceLevelNo = 1
            _SalesPrice.Add(sLevel)
        End If
        ' The dialog receives _SalesPrice itself rather than a new list.
        form.RoomAdditionalPriceLevel = _SalesPrice


        ' On OK the text box is refreshed from level 1 of _SalesPrice; a zero price is written as
        ' "0" instead of in DecimalFormat.
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim lst = (From p In _SalesPrice
                       Where p.AdditionalPriceLevelNo = 1
                       Select p)


            If lst.Count > 0 Then
                Dim objSalesPrice As RoomAdditionalPriceLevel = lst.ToList(0)
                If objSalesPrice.AdditionalPrice = 0 Then
                    AdditionalPriceMultiTypeTextBox.Text = "0"
                Else
                    AdditionalPriceMultiTypeTextBox.Text = objSalesPrice.AdditionalPrice.ToString(DecimalFormat)
                End If
            End If
        End If
        form.Dispose()
        form = Nothing
    End Sub

End Class
