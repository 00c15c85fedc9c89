' Holds the sales order editing form's state and housekeeping: the edited order and user log, an
' access status, theme colours, close handling and a field reset. ClearField returns the inputs to
' a blank order and then asks the database helper for the next sales order number, so a cleared
' form is ready for a new entry. The status setter raises StatusFormChanged only on a real change,
' and a close with an OK result refreshes sales orders before the form is disposed.
Imports ZENTAVIO.AlriVio
Imports BIS.SQL
Imports Microsoft.ApplicationBlocks.Data
Imports Microsoft.ApplicationBlocks.ExceptionManagement
Imports System.Data.SqlClient
Imports IxroRel
Imports DevExpress.XtraEditors.Repository

Partial Public Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property EditedObject() As ZENTAVIO.SalesOrder
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.SalesOrder)
            _EditedObject = value
        End Set
    End Property
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        AddCustomerButton.BackColor = MainForm.ThemeColor
        InsertClipboardButton.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage; a setting of 80 gives an opacity of 0.8, since
        ' "/" divides as floating point.
        Me.Opacity = MySettings.Transparancy / 100

        DefaultToolStripMenuItem1.BackColor = MainForm.ThemeColor
        BeratToolStripMenuItem.BackColor = MainForm.ThemeColor
        DimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        BeratDanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        ContextMenuStrip1.BackColor = MainForm.ThemeColor
    End Sub

    '-------------------------------Set Akses Level--------------------
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal NewValue As StatusForm)
            ' Assigning the same status again returns early, so no event fires for it.
            If NewValue = _State Then Exit Property
            ' The event is raised before _State changes, so a handler that reads Status still sees
            ' the previous value, while the new one arrives in NewValue.
            RaiseEvent StatusFormChanged(Me, NewValue)
            _State = NewValue
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close with an OK result refreshes the sales order data; any other close skips it.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSalesOrder()
        End If
    End Sub

    Sub ClearField()
        AddCustomerButton.Enabled = True
        InfoLabel.Visible = False
        InfoLabel.Text = ""
        POMultiTypeTextBox.Text = ""
        CustomerMultiColumnComboBox.SelectedIndex = -1
        CustomerMultiColumnComboBox.Enabled = True
        BrowseSupplierButton.Enabled = True
        PurchaseNoMultiTypeTextBox.Text = ""
        PurchaseDateTimePicker.Value = Now()
        ' Rate resets to 1 rather than to an empty string like most other text fields.
        RateMultiTypeTextBox.Text = "1"
        TermsMultiColumnComboBox.SelectedIndex = -1
        FOBMultiColumnComboBox.SelectedIndex = -1
        ShipViaMultiColumnComboBox.SelectedIndex = -1
        IsTaxableCheckBox.Checked = False
        GrandTotalMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
        ' Clearing the rows and then adding one leaves the grid with a single empty line for the
        ' first item.
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = ""
        DiscountValueMultiTypeTextBox.Text = ""
        TaxMultiTypeTextBox.Text = ""
        TaxValueMultiTypeTextBox.Text = ""

        PurchaseNoMultiTypeTextBox.Focus()
        ' The number is generated after everything else is reset, so each cleared form shows a
        ' fresh sales order number from the SalesOrder table.
        PurchaseNoMultiTypeTextBox.TEXT = SQL.GenerateID(DbTable.SalesOrder, DbColumns.SalesOrderID, PrimaryColumns.StrSalesOrderNo)
    End Sub


End Class
