''' -----------------------------------------------------------------------------
''' Project	 : BIS
''' Class	 : SalesAndDelivery.CustomerForm
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' This form is used for adding and changing the customer
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Partial Public Class CustomerForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Private WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Private WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Private WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Private WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Private WithEvents UserXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Private WithEvents CustomerDetailTabPage As DevExpress.XtraTab.XtraTabPage
    Private WithEvents KolomLainXtraTabPage As DevExpress.XtraTab.XtraTabPage

#Region "Properties"
    ''' -----------------------------------------------------------------------------
    '''     Public Property EditedUserLog As BIS.UserLog
    ''' <summary>
    ''' Property of User Log
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property EditedUserLog() As ZENTAVIO.UserLog

    ''' -----------------------------------------------------------------------------
    '''     Public Property IsDialog As Boolean
    ''' <summary>
    ''' Call this form as dialog
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property IsDialog() As Boolean

    ''' -----------------------------------------------------------------------------
    '''     Public Property EditedObject As BIS.Customer
    ''' <summary>
    ''' Property of Customer
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property EditedObject() As ZENTAVIO.Customer

    ''' -----------------------------------------------------------------------------
    '''     Public Sub SetbuttonBackColor()
    ''' <summary>
    ''' This method is used for set a back color of button
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub SetbuttonBackColor()

        ''''Next Button
        NextButton.BackColor = MainForm.ThemeColor

        ''''Save Button
        SaveButton.BackColor = MainForm.ThemeColor

        ''''Close Button
        CloseButton.BackColor = MainForm.ThemeColor


        ''''Add Salesman Button
        AddSalesmanButton.BackColor = MainForm.ThemeColor

        ''''Add Region Button
        AddRegionButton.BackColor = MainForm.ThemeColor

        ''''Add Customer Type Button
        AddCustomerTypeButton.BackColor = MainForm.ThemeColor

        ''Add Currency Button
        AddCurrencyButton.BackColor = MainForm.ThemeColor

        ''''Add Terms Button
        AddTermsButton.BackColor = MainForm.ThemeColor

        ''''Browse Image Button
        BrowseImageButton.BackColor = MainForm.ThemeColor

        ''''Delete Button
        DeleteButton.BackColor = MainForm.ThemeColor

        ''''Capture Button
        CaptureButton.BackColor = MainForm.ThemeColor

        ''''Browse Referral Button
        BrowseReferralButton.BackColor = MainForm.ThemeColor

        'Browse Prospect Customer Button
        BrowseProspectCustomerButton.BackColor = MainForm.ThemeColor
        CancelProspectCUstomerButton.BackColor = MainForm.ThemeColor
        'Setup Button
        SetupButton.BackColor = MainForm.ThemeColor

        ' Transparancy is read as a percentage and Opacity takes a fraction, so a setting of
        ' 80 gives 0.8 and 100 gives a fully opaque form. The "/" operator always divides as
        ' Double, so 75 gives 0.75 rather than being cut to zero.
        Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100

    End Sub

    Public Sub SetCurrencyFormat()
        ' The format is copied once, when this runs, and only onto the limit balance box. If
        ' DecimalFormat changes later, this must be called again.
        LimitBalanceMultiTypeTextBox.FormatString = DecimalFormat
    End Sub
#End Region

#Region "Status Changed"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Status Property of Form
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Property Status() As StatusForm
        Get
            Return Me._State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is updated, so a handler that reads Status still
            ' sees the old value and must use the value passed in. Assigning the value the
            ' form already holds raises nothing, so the caption is not refreshed in that case.
            If Not value = Me._State Then RaiseEvent StatusFormChanged(Me, value)
            ' The field is stored even when no event was raised, which keeps Status equal to
            ' the last assignment.
            Me._State = value
        End Set
    End Property

#End Region

#Region "Form Events"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This event is used for final activity of Form
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' For a form shown with ShowDialog, closing does not dispose it, so this call frees it
        ' in both the modal and modeless cases. After this, a caller must not touch the form's
        ' controls. Values kept only in properties such as EditedObject are still readable,
        ' but anything held in controls is not.
        Me.Dispose()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This event is used for while the Status Form is change, the caption of form is changed
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As CustomerForm.StatusForm) Handles Me.StatusFormChanged
        ' Any status other than Add or View gets the edit caption. A new StatusForm member
        ' would therefore show as "Ubah" unless it is handled here.
        If e = CustomerForm.StatusForm.Add Then
            Me.Text = "Pelanggan [Baru]"
        ElseIf e = CustomerForm.StatusForm.View Then
            Me.Text = "Pelanggan [View]"
        Else
            Me.Text = "Pelanggan [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        ' On a modal form, setting DialogResult already ends the dialog and hands Cancel back
        ' to the ShowDialog caller. Close is still needed when the form was opened with Show,
        ' because DialogResult does not close a modeless form.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Procedure"
    ''' <summary>
    ''' Returns True when the code typed in CodeTextBox is already used by a customer in the
    ''' list. An empty list gives False, and a list of Nothing throws.
    ''' </summary>
    Private Function CheckCode(ByVal List As List(Of ZENTAVIO.Customer)) As Boolean
        ' The match is taken against the text exactly as typed, with no trimming, and the
        ' string comparison follows the file's Option Compare setting. The customer being
        ' edited counts as a match too if the list holds it, so in edit mode its own code is
        ' reported as taken unless the caller leaves it out of the list.
        Dim ListCust = From kt In List Where kt.CustomerID = CustomerIDMultiTypeTextBox.Text Select kt

        ' Count walks the whole query, and one match or several duplicates give the same True.
        If ListCust.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

End Class
