' Dialog for adding, editing or viewing a therapist status, which is a name plus an RGB colour.
' The caller sets Status, and also EditedObject for Edit or EditedUserLog for View, before showing
' it. Load then fills the name box and colour label either from the record or from the log's old
' object. Both Save and NextButton go through Save, which checks the name and confirms that an
' edited record still exists on the server. It then inserts a new numbered record, or hands the
' old one to DeleteTherapystStatusWithSP and saves the replacement. Closing with OK, or after any
' save-and-continue, calls RefreshTherapystStatus.
Imports ZENTAVIO

Public Class TherapystStatusForm

#Region "Constructors"
    ''' <summary>
    ''' The constructor sets _State directly rather than through Status, so no StatusFormChanged
    ''' event fires and the title stays as the designer left it.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' Status Initial
        _State = StatusForm.[None]

    End Sub


#End Region

#Region "Property-Method"
#Region "Fields"

    Private _EditedUserLog As UserLog
    Private _EditedObject As TherapystStatus
    ''' <summary>
    ''' Set only by save-and-continue, so FormClosing still refreshes even when the dialog later
    ''' ends with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
#End Region

#Region "Properties"
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As TherapystStatus
        Get
            Return _EditedObject
        End Get
        Set(value As TherapystStatus)
            _EditedObject = value
        End Set
    End Property
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor

        ' Opacity takes a fraction from 0 to 1, so the percentage setting is divided by 100; for
        ' example, 85 gives 0.85.
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub
#End Region
#End Region
#Region "Event Enum"
    Public Event StatusFormChanged(sender As Object, ByVal e As StatusForm)

    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum
#End Region

#Region "Property"
    Private _State As StatusForm


    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event fires before _State is updated, so handlers must use the argument rather
            ' than Status. Setting the same value again, such as Add to Add after
            ' save-and-continue, raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

#Region "Behaviour Form"
    Private Sub CustomerForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed when the dialog closes with OK, which only a successful save sets,
        ' or when records were saved through save-and-continue before the dialog was closed.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshTherapystStatus()
        End If

    End Sub

    ''' <summary>
    ''' Every state other than Add and View, including None when it is set through Status, gets the
    ''' edit title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As System.Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Status Therapist [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Status Therapist [View]"
        Else
            Me.Text = "Status Therapist [Ubah]"
        End If
    End Sub

    Private Sub CustomerQForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetFormIcon(Me)
        SetbuttonBackColor()
        If _State = StatusForm.Edit Then

            ' Both buttons are enabled only when the user has update rights on this module's menu.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.TherapystStatus, BISFramework.Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            DepartmentNameMultiTypeTextBox.Text = _EditedObject.TherapystStatusName
            ' The three-argument FromArgb produces a fully opaque colour.
            ColorLabel.BackColor = Color.FromArgb(_EditedObject.Red, _EditedObject.Green, _EditedObject.Blue)
        ElseIf _State = StatusForm.View Then

            ' When a log is given, _EditedObject is always cleared, so View shows only the logged
            ' old data. Without a log, nothing is filled in.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(Allobj)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        ElseIf _State = StatusForm.Add Then

        End If
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' OfType skips entries of any other type. If no TherapystStatus is present, the fields
            ' are left as they are.
            Dim DetailObj As TherapystStatus = Allobj.OfType(Of TherapystStatus).FirstOrDefault()

            If DetailObj Is Nothing Then
                Exit Sub
            End If
            DepartmentNameMultiTypeTextBox.Text = DetailObj.TherapystStatusName
            ColorLabel.BackColor = Color.FromArgb(DetailObj.Red, DetailObj.Green, DetailObj.Blue)
        End If
    End Sub
    Private Sub ClearField()
        DepartmentNameMultiTypeTextBox.Clear()
        ColorLabel.BackColor = Color.White
        ' Resets the form for the next entry after a save-and-continue.
        DepartmentNameMultiTypeTextBox.Focus()
    End Sub
#End Region

#Region "Save"
    Private Sub Save(ByVal IsNext As Boolean)
        ' Save does nothing in View or None.
        If _State <> StatusForm.View And _State <> StatusForm.[None] Then
            ' A name made only of whitespace is rejected, but an accepted name is stored
            ' untrimmed.
            If DepartmentNameMultiTypeTextBox.Text.Trim() = "" Then
                MessageBox.ShowStatusNameWarning()
                DepartmentNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim StatusObj As New TherapystStatus
            If _State = StatusForm.Add Then
                ' Only a new record gets a freshly generated number from the TherapystStatus
                ' table.
                StatusObj.TherapystStatusNo = SQL.GenerateNo(BISFramework.DbTable.TherapystStatus, BISFramework.DbColumns.TherapystStatusNo)
            Else
                StatusObj.TherapystStatusNo = _EditedObject.TherapystStatusNo
                'Cek apakah data pada server masih ada
                Dim CheckStatus As TherapystStatus = SQL.SelectObject(Of TherapystStatus)(BISFramework.DbColumns.TherapystStatusNo, _EditedObject.TherapystStatusNo, "")
                ' If the record was deleted on the server, answering Yes switches the form to Add.
                ' StatusObj keeps the old number, so the insert below reuses it.
                If CheckStatus Is Nothing Then
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If

                Else
                    ' The server copy replaces both objects, so fields not on the form keep their
                    ' server values and only the name and colour are overwritten.
                    _EditedObject = CheckStatus
                    StatusObj = CheckStatus
                End If
            End If
            StatusObj.TherapystStatusName = DepartmentNameMultiTypeTextBox.Text

            ' The colour is stored as separate R, G and B bytes, and alpha is dropped.
            StatusObj.Red = ColorLabel.BackColor.R
            StatusObj.Green = ColorLabel.BackColor.G
            StatusObj.Blue = ColorLabel.BackColor.B

            Dim Result As Boolean = False
            Dim AllObj As New List(Of TherapystStatus)

            If _State = StatusForm.Add Then
                Result = SQL.SaveTherapystStatus(StatusObj, Nothing, True)
            Else
                ' The same LogElement variable is passed to the delete and then to the save, and
                ' only the save's result decides success.
                Dim LogElement As XElement = Nothing
                AllObj.Add(_EditedObject)
                SQL.DeleteTherapystStatusWithSP(AllObj, LogElement, False)
                Result = SQL.SaveTherapystStatus(StatusObj, LogElement, False)
            End If

            If Result = True Then
                If IsNext Then
                    ' Yes keeps the dialog open in Add with cleared fields. No closes it with OK,
                    ' just like a plain save.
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
                ' On failure the dialog stays open with the user's input intact.
                MessageBox.ShowSaveFailed()
            End If

        End If

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel still leads to a refresh in FormClosing if an earlier save-and-continue
        ' succeeded.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        ' The local named Color hides the Color type inside this method. The label changes only
        ' when the colour dialog returns OK.
        Dim Color As New ColorDialog()
        With Color
            .AllowFullOpen = True
            .AnyColor = True
            .FullOpen = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ColorLabel.BackColor = .Color
            End If
        End With
        Color.Dispose()
    End Sub

#End Region

    Private Sub TherapystStatusForm_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
    End Sub
End Class
