' Edits one payment term record (paid-within days, discount, net days and description) and saves
' it. Callers set Status, and EditedObject or EditedUserLog, before the form loads, because Load
' reads them to decide how to fill the fields. In Edit the fields come from EditedObject. In View
' they come from the old snapshot in a user log and saving is disabled. Save checks the fields,
' builds a Term with a derived name, and either inserts it or deletes and re-saves the existing
' number. Changing Status raises StatusFormChanged, which updates the window title.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class TermsForm
    Private _EditedObject As Term
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Starts as None, where Save does nothing and Load leaves every numeric field at "0".
    ''' </summary>
    Private _State As StatusForm = StatusForm.None

    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject() As Term
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Term)
            _EditedObject = value
        End Set
    End Property
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The transparency setting is read as a percentage, so a setting of 85 gives an opacity of
        ' 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100.0
    End Sub
    Public Sub SetCurrencyFormat()
        PaymentDiscountMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
    End Sub
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is updated, so handlers must read the new state from
            ' e, not from Status. Assigning the same value again raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means an instance cannot be shown again once closed.
        Me.Dispose()
    End Sub
    
    Private Sub clear()
        PaidWithinMultiTypeTextBox.Text = "0"
        PaymentDiscountMultiTypeTextBox.Text = "0"
        NetDaysMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
    End Sub
    Private Sub TermsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            GlobalModule.SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetCurrencyFormat()
        GlobalModule.SetFormIcon(Me)
        PaidWithinMultiTypeTextBox.Text = "0"
        PaymentDiscountMultiTypeTextBox.Text = "0"
        NetDaysMultiTypeTextBox.Text = "0"
        ' Edit expects _EditedObject to be set. Both Save and Next follow the user's update
        ' permission for this menu.
        If _State = StatusForm.Edit Then
            SaveButton.Enabled = GlobalModule.SQL.CanUpdate(ModuleItemTypes.SyaratPembayaran, ZENTAVIO.AlriVio.Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            If _EditedObject.PaidWithin = 0 Then
                PaidWithinMultiTypeTextBox.Text = "0"
            Else
                PaidWithinMultiTypeTextBox.Text = _EditedObject.PaidWithin.ToString
            End If
            If _EditedObject.PaymentDiscount = "" Then
                PaymentDiscountMultiTypeTextBox.Text = "0"
            Else
                PaymentDiscountMultiTypeTextBox.Text = _EditedObject.PaymentDiscount
            End If
            If _EditedObject.NetDays = 0 Then
                NetDaysMultiTypeTextBox.Text = "0"
            Else
                NetDaysMultiTypeTextBox.Text = _EditedObject.NetDays.ToString
            End If
            DescriptionMultiTypeTextBox.Text = _EditedObject.Description

        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The log's old object is stored as serialized XML, which is turned back into
                    ' a list of objects here. LoadLogData then shows the first Term in that list.
                    Dim Allobj As List(Of Object) = GlobalModule.SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                    LoadLogData(Allobj)
                End If
                ' Clearing the edited object keeps the view tied to the log snapshot only. Save
                ' also exits early in View.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' OfType skips entries that are not a Term. If none is found, the fields keep the "0"
            ' defaults set in Load.
            Dim obj As Term = Allobj.OfType(Of Term).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If
            If obj.PaidWithin = 0 Then
                PaidWithinMultiTypeTextBox.Text = "0"
            Else
                PaidWithinMultiTypeTextBox.Text = obj.PaidWithin.ToString
            End If
            If obj.PaymentDiscount = "" Then
                PaymentDiscountMultiTypeTextBox.Text = "0"
            Else
                PaymentDiscountMultiTypeTextBox.Text = obj.PaymentDiscount
            End If
            If obj.NetDays = 0 Then
                NetDaysMultiTypeTextBox.Text = "0"
            Else
                NetDaysMultiTypeTextBox.Text = obj.NetDays.ToString
            End If
            DescriptionMultiTypeTextBox.Text = obj.Description
        End If
    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Add shows [Baru] and View shows [View]. Both Edit and None fall through to [Ubah].
        If e = StatusForm.Add Then
            Me.Text = "Term Pembayaran [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Term Pembayaran [View]"
        Else
            Me.Text = "Term Pembayaran [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClearField()
        PaidWithinMultiTypeTextBox.Clear()
        NetDaysMultiTypeTextBox.Clear()
        DescriptionMultiTypeTextBox.Clear()
        PaymentDiscountMultiTypeTextBox.Clear()
        PaidWithinMultiTypeTextBox.Focus()
    End Sub
    Private Sub Save(ByVal IsNext As Boolean)
        If _State = StatusForm.View Or _State = StatusForm.None Then
            Exit Sub
        End If
        ' Only emptiness is checked here. The text is turned into numbers further down.
        If PaidWithinMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowPaidWithinWarning()
            PaidWithinMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If PaymentDiscountMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowPaidDiscountWarning()
            PaymentDiscountMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If NetDaysMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowTermLengthWarning()
            NetDaysMultiTypeTextBox.Focus()
            Exit Sub
        End If
        Dim obj As New Term
        If _State = StatusForm.Add Then
            ' CByte throws an overflow error if the generated number is above 255.
            obj.TermNo = CByte(GlobalModule.SQL.GenerateNo(DbTable.Terms, DbColumns.TermNo))
        Else
            obj.TermNo = _EditedObject.TermNo
            ' The current row is read again from the database. If it is gone, the user can re-save
            ' it as a new record: Status switches to Add, which changes the title, and the insert
            ' branch below is used while keeping the old TermNo.
            Dim tempvat As Term = GlobalModule.SQL.SelectObject(Of Term)(DbColumns.TermNo, _EditedObject.TermNo, "")
            If tempvat Is Nothing Then
                If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If
            Else
                _EditedObject = tempvat
                ' Starting from the database copy keeps any columns the form does not show. The
                ' form values then overwrite the visible fields.
                obj = tempvat
            End If
        End If
        obj.TermName = PaidWithinMultiTypeTextBox.Text
        If PaidWithinMultiTypeTextBox.Text.Trim = "" Then
            obj.PaidWithin = 0
        Else
            obj.PaidWithin = PaidWithinMultiTypeTextBox.TextToInteger
        End If
        If PaymentDiscountMultiTypeTextBox.Text.Trim = "" Then
            obj.PaymentDiscount = "0"
        Else
            obj.PaymentDiscount = PaymentDiscountMultiTypeTextBox.Text
        End If
        If NetDaysMultiTypeTextBox.Text.Trim = "" Then
            obj.NetDays = 0
        Else
            obj.NetDays = NetDaysMultiTypeTextBox.TextToInteger
        End If
        obj.Description = DescriptionMultiTypeTextBox.Text

        ' Here the display name is built from the saved values. For example, discount "2",
        ' PaidWithin 10 and NetDays 30 give "2/10 n/30". With PaidWithin 0 the name is "COD" if
        ' IsCOD is true, otherwise something like "Net 30".
        If obj.PaidWithin = 0 Then
            If obj.IsCOD Then
                obj.TermName = "COD"
            Else
                obj.TermName = "Net " & obj.NetDays.ToString
            End If
        Else
            obj.TermName = obj.PaymentDiscount.ToString & "/" & obj.PaidWithin & " n/" & obj.NetDays.ToString
        End If
        Dim bSaved As Boolean = False
        Dim ListObj As New List(Of Term)
        ' An edit is saved as a delete of the old row followed by a save of the same TermNo. The
        ' same E variable is passed from the delete call to the save call.
        If _State = StatusForm.Add Then
            bSaved = GlobalModule.SQL.SaveTerm(obj, Nothing, True)
        Else
            Dim E As XElement = Nothing
            ListObj.Add(obj)
            GlobalModule.SQL.DeleteTermWithSP(ListObj, E, False)
            bSaved = GlobalModule.SQL.SaveTerm(obj, E, False)
        End If
        If bSaved Then
            If IsNext Then
                ' Answering Yes keeps the form open in Add mode with empty fields for the next
                ' term. Answering No closes the form with OK.
                If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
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
            ' On failure the form stays open with the entered values so the user can retry.
            MessageBox.ShowSaveFailed()
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Save closes the form with OK on success. Next (below) asks whether to keep adding.
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
