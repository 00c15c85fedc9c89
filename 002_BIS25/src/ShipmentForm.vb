' Edits one Shipment record in a dialog that runs in Add, Edit or View mode, and the mode is
' chosen through Status before the form loads. Load fills the text boxes from EditedObject in Edit
' mode, or from a Shipment deserialized out of EditedUserLog's old object in View mode. Save reads
' the boxes back into a Shipment. In Add mode it inserts it; in Edit mode it deletes the stored
' row and saves the new one. It then closes with OK, or on save-and-continue clears the form for
' another Add. _HasSaved carries that earlier save through to FormClosing.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class ShipmentForm
    ''' <summary>
    ''' In Edit mode both Load and Save read this, so it must be set before the form is shown. Save
    ''' replaces it with the row it reads back from the database.
    ''' </summary>
    Private _EditedObject As Shipment
    ''' <summary>
    ''' Used only in View mode, where its OldObject supplies the values shown in the fields.
    ''' </summary>
    Public Property EditedUserLog As UserLog
    Public Property EditedObject() As Shipment
        Get
            Return _EditedObject
        End Get
        Set(value As Shipment)
            _EditedObject = value
        End Set
    End Property

    Private Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, so a setting of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' None is the starting state: in it Load fills no fields and Save does nothing.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event is raised before the field is stored, so a handler that reads Status still
            ' sees the old mode; the handler here uses e. Setting the same mode again raises
            ' nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub ShipmentForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The instance is disposed once it closes, so it cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub ClearField()
        ShipmentNameMultitypeTextbox.Text = ""
        AddressMultiTypeTextBox.Text = ""
        ContactPersonMultiTypeTextBox.Text = ""
        PhoneMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        FaxMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""

        ' Focus goes back to the first box so the next entry can be typed straight away after
        ' save-and-continue.
        ShipmentNameMultitypeTextbox.Focus()
    End Sub

    Private Sub ShipmentForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An OK result refreshes the list, and so does a save made earlier through save-and-continue,
        ' even when CloseButton then sets Cancel.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
             RefreshShipment()
        End If

    End Sub

    Private Sub ShipmentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()

        SetFormIcon(Me)

        SetbuttonBackColor()
        If _State = StatusForm.Edit Then
            '########### PRIVILEGES CONTROL ################
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Pengiriman, Query.ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled()
            ShipmentNameMultitypeTextbox.Text = _EditedObject.ShipmentName
            AddressMultiTypeTextBox.Text = _EditedObject.Address
            ContactPersonMultiTypeTextBox.Text = _EditedObject.ContactPerson
            PhoneMultiTypeTextBox.Text = _EditedObject.Phone
            HPMultiTypeTextBox.Text = _EditedObject.HP
            FaxMultiTypeTextBox.Text = _EditedObject.Fax
            DescriptionMultiTypeTextBox.Text = _EditedObject.Description
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The logged XML snapshot is turned back into objects, and LoadLogData shows
                    ' only a Shipment found among them.
                    Dim AllObj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
                ' With no edited object in View mode, nothing is left for a save to act on.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled()
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A null or empty list, or one that holds no Shipment, leaves the fields as they are.
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As Shipment = Allobj.OfType(Of Shipment).FirstOrDefault
            If obj Is Nothing Then
                Return
            End If
            ShipmentNameMultiTypeTextBox.Text = obj.ShipmentName
            AddressMultiTypeTextBox.Text = obj.Address
            ContactPersonmultitypetextbox.Text = obj.ContactPerson
            PhoneMultiTypeTextBox.Text = obj.Phone
            HPMultiTypeTextBox.Text = obj.HP
            FaxMultiTypeTextBox.Text = obj.Fax
            DescriptionMultiTypeTextBox.Text = obj.Description
        End If
    End Sub
    Private Sub ShipmentForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Pengangkutan [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Pengangkutan [View]"
        Else
            ' Edit and None share this title.
            Me.Text = "Pengangkutan [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Cancel alone does not skip the refresh in FormClosing when _HasSaved is already set.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' In View or None the method returns without saving and without any message.
        If _State <> StatusForm.View AndAlso _State <> StatusForm.None Then
            ' A name made only of spaces counts as empty.
            If ShipmentNameMultiTypeTextBox.Text.Trim = "" Then
                ShowShipmentNameWarning()
                ShipmentNameMultiTypeTextBox.Focus()
                Return
            End If

            Dim newShipment As New Shipment
            If _State = StatusForm.Add Then
                ' Add takes a fresh number from GenerateNo, while Edit keeps the existing number.
                newShipment.ShipmentNo = sql.GenerateNo(DbTable.Shipment, DbColumns.ShipmentNo)
            Else
                newShipment.ShipmentNo = _EditedObject.ShipmentNo
                ' The row is read again first. If it is gone, the user may re-save it as new: Yes
                ' switches to Add but keeps the old ShipmentNo, so the insert below uses that
                ' number.
                Dim cekObj As Shipment = sql.SelectObject(Of Shipment)(DbColumns.ShipmentNo, _EditedObject.ShipmentNo, "")
                If cekObj Is Nothing Then
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    ' The stored row becomes both the delete target and the object that is
                    ' written, so any properties the form does not show keep their stored values.
                    _EditedObject = cekObj
                    newShipment = cekObj
                End If
            End If
            newShipment.ShipmentName = ShipmentNameMultiTypeTextBox.Text
            newShipment.Address = AddressMultiTypeTextBox.Text
            newShipment.ContactPerson = ContactPersonMultiTypeTextBox.Text
            newShipment.Phone = PhoneMultiTypeTextBox.Text
            newShipment.HP = HPMultiTypeTextBox.Text
            newShipment.Fax = FaxMultiTypeTextBox.Text
            newShipment.Description = DescriptionMultiTypeTextBox.Text

            Dim Success As Boolean = False
            Dim ListOfObj As New List(Of Shipment)
            If _State = StatusForm.Add Then
                Success = sql.SaveShipment(newShipment, Nothing, True)
            Else
                Dim UserLogDetailXml As XElement = Nothing
                ListOfObj.Add(_EditedObject)
                'DELETE SHIPMENT
                If sql.DeleteShipmentWithSP(ListOfObj, UserLogDetailXml, False) Then
                    Success = sql.SaveShipment(newShipment, UserLogDetailXml, False)
                End If

            End If


            If Success Then
                If IsNext Then
                    ' Yes keeps the dialog open in Add mode with empty fields; _HasSaved makes
                    ' sure the list is still refreshed when it finally closes.
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If

                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Else
                ShowSaveFailed()
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
