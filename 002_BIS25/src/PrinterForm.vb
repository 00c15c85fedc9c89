' Adds, edits or views a single printer record in a dialog, where the printer name is picked from
' the printers installed on the machine. Callers set Status, and EditedObject or EditedUserLog,
' before showing the form. Load then re-reads the record from the database for Edit, or rebuilds
' it from a user log's serialized old object for View. Save checks the name and builds a Printer,
' either with a newly generated number or as a clone of the freshly re-read row, then writes it.
' Status changes raise StatusFormChanged, which the form itself handles to set its caption.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel

Public Class PrinterForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region " Constructor "

    ''' <summary>
    ''' Raised by the Status setter only when the value actually changes.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Global Variable "

    ''' <summary>
    ''' In Edit mode only its PrinterNo matters going in, since Load and Save both re-read the full
    ''' row by that number.
    ''' </summary>
    Private _EditedObject As Printer
    ''' <summary>
    ''' Starts as None, a state in which Save does nothing.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after every successful save and never reset, so FormClosing can see that a save happened
    ''' during Save and Continue.
    ''' </summary>
    Private _hasSaved As Boolean = False
#End Region

#Region " Property "
    ''' <summary>
    ''' Read only in View mode, where its OldObject holds the serialized record shown read-only.
    ''' </summary>
    Public Property EditedUserLog As UserLog
    Public Property EditedObject() As Printer
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Printer)
            _EditedObject = value
        End Set
    End Property
#End Region

#Region " Enum "
    Enum StatusForm As Int32
        Add
        Edit
        View
        None
    End Enum
#End Region

#Region " Sub And Fuction "
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _state is updated, so a handler that reads Status still sees
            ' the old value.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means the same instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Refresh after any successful save, even when the form is then closed with Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _hasSaved Then
            BISGlobalFunction.RefreshPrinter()
        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ls As List(Of Object)
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)

        ' The list offers the installed printers, but Text is also set directly later, so a stored
        ' name that is not installed still shows.
        For x As Integer = 0 To Printing.PrinterSettings.InstalledPrinters.Count - 1
            PrinterComboBox.Items.Add(Printing.PrinterSettings.InstalledPrinters.Item(x))
        Next

        If Me._state = StatusForm.Edit Then
            If Not Me._EditedObject Is Nothing Then
                ' Both buttons follow the user's update right on printer master data.
                SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Printer, ObjectTypes.Master)
                NextButton.Enabled = SaveButton.Enabled
                ' The fields show the current database row rather than the caller's copy; if the
                ' row is gone, _EditedObject becomes Nothing and the fields stay empty.
                Me._EditedObject = SQL.SelectObject(Of Printer)(DbColumns.PrinterNo, Me._EditedObject.PrinterNo, "")
                If Not Me._EditedObject Is Nothing Then
                    Me.PrinterComboBox.Text = Me._EditedObject.PrinterName
                    Me.TitleMultiTypeTextBox.Text = Me._EditedObject.Title
                    Me.RemarksMultiTypeTextBox.Text = Me._EditedObject.Remarks
                End If
            End If
        Else
            If Me._state = StatusForm.View Then
                If Not EditedUserLog Is Nothing Then
                    If EditedUserLog.OldObject IsNot Nothing Then
                        ls = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString(), ListType)
                        LoadLogData(ls)
                    End If
                    ' Clearing the object leaves View mode with no record to save; Save refuses
                    ' View in any case.
                    EditedObject = Nothing
                End If
                SaveButton.Enabled = False
                NextButton.Enabled = SaveButton.Enabled
            End If
        End If

        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first Printer in the deserialized list is used, and an empty list or one
            ' with no Printer leaves the fields blank.
            Dim Printer As Printer = Allobj.OfType(Of Printer).FirstOrDefault
            If Printer Is Nothing Then Exit Sub
            Me.PrinterComboBox.Text = Printer.PrinterName
            Me.TitleMultiTypeTextBox.Text = Printer.Title
            Me.RemarksMultiTypeTextBox.Text = Printer.Remarks
        End If

    End Sub
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            ' Any status other than Add or View, None included, shows the "Ubah" caption.
            Me.Text = "Printer [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Printer [View]"
        Else
            Me.Text = "Printer [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        Me.PrinterComboBox.Text = ""
        Me.TitleMultiTypeTextBox.Clear()
        Me.RemarksMultiTypeTextBox.Clear()

        Me.PrinterComboBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Nothing happens in View or None mode.
        If Not Me._state = StatusForm.View And Not Me._state = StatusForm.None Then
            If Me.PrinterComboBox.Text.Trim = "" Then
                MessageBox.ShowAreaNameWarning()
                Me.PrinterComboBox.Focus()
            Else
                Dim result As Boolean
                Dim Printer As New Printer
                Dim EditedPrinter As Printer
                If Me._state = StatusForm.Add Then
                    Printer.PrinterNo = SQL.GenerateNo(DbTable.Printer, DbColumns.PrinterNo)
                Else
                    Printer.PrinterNo = Me._EditedObject.PrinterNo

                    ' The row is re-read before saving. If it has disappeared and the user agrees
                    ' to re-save, Status switches to Add, so the insert path below runs while
                    ' PrinterNo keeps the old number.
                    EditedPrinter = SQL.SelectObject(Of Printer)(DbColumns.PrinterNo, Me._EditedObject.PrinterNo)
                    If EditedPrinter Is Nothing Then
                        If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    Else
                        Me._EditedObject = EditedPrinter
                        ' Cloning the stored row carries over any columns this form does not show;
                        ' only name, remarks and title are overwritten below.
                        Printer = DirectCast(Objects.Reflection.Clone(EditedPrinter), Printer)
                    End If
                End If
                Printer.PrinterName = Me.PrinterComboBox.Text
                Printer.Remarks = Me.RemarksMultiTypeTextBox.Text
                Printer.Title = Me.TitleMultiTypeTextBox.Text

                result = False
                Dim sqlCommand As List(Of Printer) = New List(Of Printer)
                If Me._state = StatusForm.Add Then
                    result = SQL.SavePrinter(Printer, Nothing, True)
                Else
                    Dim xDoc As Xml.Linq.XElement = Nothing
                    sqlCommand.Add(Printer)
                    ' An edit is written as a delete followed by a save under the same number,
                    ' with the xDoc filled by the delete call passed into SavePrinter.
                    SQL.DeletePrinterWithSP(sqlCommand, xDoc, False)
                    result = SQL.SavePrinter(Printer, xDoc, True)
                End If

                If result Then
                    _hasSaved = True
                    If IsNext Then
                        ' Answering Yes resets the form to Add with empty fields and keeps it
                        ' open; answering No closes it with OK.
                        If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                            Me.Status = StatusForm.Add
                            Me._EditedObject = Nothing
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
                    ' On failure the form stays open with the entered values, and Status is left
                    ' unchanged, including an Edit that was switched to Add above.
                    MessageBox.ShowSaveFailed()
                End If
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub
#End Region

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        ' Saves and then asks whether to continue with another new printer.
        Save(True)
    End Sub

End Class
