' Provides a dialog for adding, editing or viewing one transaction point type, and its behaviour
' depends on a Status value that must be set before the form loads. On load, the single name box
' is filled from the edited object in Edit mode. In View mode it is filled from an object
' deserialized out of a user log's old data, and saving is disabled. Save checks the name,
' re-reads the record in Edit mode, then inserts a new numbered record or deletes and re-saves the
' existing one. Closing refreshes the list when the dialog ended with OK or when any
' save-and-continue succeeded.
Imports IxroRel
Imports IxroRel.Function
Imports IxroRel.Control

Public Class TransactionPointTypeForm

    Private _EditedObject As ZENTAVIO.TransactionPointType

    ''' <summary>
    ''' Supplies the log entry whose serialized old object is shown in View mode; only the Load
    ''' handler reads it.
    ''' </summary>
    Property EditedUserLog As ZENTAVIO.UserLog

    Property EditedObject() As ZENTAVIO.TransactionPointType
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.TransactionPointType)
            _EditedObject = value
        End Set
    End Property

    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set once a save-and-continue succeeds, so the list still refreshes on close even if the
    ''' dialog is later cancelled.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, so a value of 80 gives an opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Event StatusFormChanged(sender As Object, e As StatusForm)

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State changes, so handlers must use the value passed in;
            ' setting the current value again raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub RefreshForm()
        RefreshTransactionPointType()
    End Sub

#Region "Form"

    ''' <summary>
    ''' Disposing here ties the form instance to a single showing.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' An OK result, or records saved through save-and-continue, refreshes the list.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshForm()
        End If
    End Sub

    Private Sub CustomerTypeForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If Not IsInitializing() Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Load reads _State directly, so Status must be set before showing; in Add or None neither
        ' branch runs and the box stays empty.
        If _State = StatusForm.Edit Then
            ' Both save buttons follow the user's update permission for this menu item.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.JenisTransaksiPoin, ZENTAVIO.AlriVio.Query.ObjectTypes.Menu)

            NextButton.Enabled = SaveButton.Enabled

            TransactionPointTypeNameMultiTypeTextBox.Text = _EditedObject.TransactionPointTypeName

        ElseIf _State = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(Allobj)
                End If
                ' Once a log is supplied, no edited record is kept for this view.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing() Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first TransactionPointType in the list is used and other object types are
            ' skipped; an empty or unmatched list leaves the box unchanged.
            Dim thisobject = Allobj.OfType(Of ZENTAVIO.TransactionPointType).FirstOrDefault

            If thisobject Is Nothing Then Exit Sub
            TransactionPointTypeNameMultiTypeTextBox.Text = thisobject.TransactionPointTypeName
        End If
    End Sub

    Private Sub ClearField()
        TransactionPointTypeNameMultiTypeTextBox.Clear()
        TransactionPointTypeNameMultiTypeTextBox.Focus()
    End Sub

#End Region

#Region "Query"
    Private Sub Save(ByVal IsNext As Boolean)
        ' Saving proceeds only in Add or Edit mode.
        If (_State = StatusForm.View Or _State = StatusForm.None) Then Exit Sub

        ' A name made only of spaces counts as empty.
        If TransactionPointTypeNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowCustomerTypeNameWarning()
            TransactionPointTypeNameMultiTypeTextBox.Focus()
            Exit Sub
        End If

        Dim TP As New ZENTAVIO.TransactionPointType

        If _State = StatusForm.Add Then
            TP.TransactionPointTypeNo = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.TransactionPointType, ZENTAVIO.AlriVio.DbColumns.TransactionPointTypeNo)
            TP.IsSystem = False
        Else
            TP.TransactionPointTypeNo = _EditedObject.TransactionPointTypeNo
            TP.IsSystem = _EditedObject.IsSystem
            ' The record is re-read by number, so the save works on the current database copy
            ' rather than the one loaded when the form opened.
            Dim thistp = SQL.SelectObject(Of ZENTAVIO.TransactionPointType)(ZENTAVIO.AlriVio.DbColumns.TransactionPointTypeNo, _EditedObject.TransactionPointTypeNo, "")
            If thistp Is Nothing Then
                ' If the record no longer exists, the user may re-save it as new: Status becomes
                ' Add, so TP is inserted keeping the old number and IsSystem flag.
                If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If
            Else
                _EditedObject = thistp
                ' TP becomes the fresh copy, replacing the values set just above; only the name is
                ' then taken from the text box.
                TP = thistp
            End If
        End If
        TP.TransactionPointTypeName = TransactionPointTypeNameMultiTypeTextBox.Text

        Dim Success As Boolean = False
        Dim ListOfPointType As New List(Of ZENTAVIO.TransactionPointType)

        If _State = StatusForm.Add Then
            Success = SQL.SaveTransactionPointType(TP, Nothing, True)
        Else
            Dim sqlError As XElement = Nothing
            ListOfPointType.Add(_EditedObject)
            ' An edit is stored as a delete followed by an insert, with the same sqlError element
            ' passed to both calls; only the save's result sets Success.
            SQL.DeleteTransactionPointTypeWithSP(ListOfPointType, sqlError, False)
            Success = SQL.SaveTransactionPointType(TP, sqlError, False)
        End If

        ' Only the result handling sits inside this Try; the database calls above are outside it.
        Try
            If Success Then
                If IsNext Then
                    ' Yes keeps the dialog open in Add mode with an empty name box for the next
                    ' record; No closes it with OK.
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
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
                MessageBox.ShowSaveFailed()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

#Region "Event-Event"

    ''' <summary>
    ''' Edit and None both produce the [Ubah] caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Tipe Transaksi Point [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Tipe Transaksi Point [View]"
        Else
            Me.Text = "Tipe Transaksi Point [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Cancel skips the refresh on close unless a save-and-continue has already succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)

    End Sub

    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

#End Region

End Class
