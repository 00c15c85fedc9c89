' Holds the sales form's state: properties carrying the sale being edited, a recurring sale, the
' customer, salesman, down payment, service work order and detail lines, plus a status property
' that notifies listeners when the form's mode changes. It also applies the main form's theme
' color and the opacity setting to its buttons and menus, and disposes the form once it closes.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports DevExpress.XtraEditors
Imports ZENTAVIO

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As UserLog
    Public Property swo As ServiceWorkOrder
    Public Property dpdata As CustomerDownPayment
    Public Property salesdetaildata As List(Of SalesDetail)
    Public Property salesman As Salesman
    Public Property RecurringSales As Sales
    Public Property EditedObject As Sales
    Public Property Customer As Customer

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        BuatCicilanButton.BackColor = MainForm.ThemeColor
        PaidButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        AddDPButton.BackColor = MainForm.ThemeColor
        AddCustomerButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, and VB's / yields a Double, so a value of 80 gives an
        ' opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
        ImportExcelButton.BackColor = MainForm.ThemeColor

        BrowseCustomerDetailButton.BackColor = MainForm.ThemeColor


        DefaultToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanBeratToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanBeratDanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor

        ContextMenuStrip1.BackColor = MainForm.ThemeColor

    End Sub


    Public Property Status() As SalesForm.StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As SalesForm.StatusForm)
            If value <> _State Then
                ' The event fires before _State is updated, so handlers that read Status still see
                ' the old mode while the argument carries the new one. Assigning the current value
                ' raises no event.
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close frees the form and its controls, so a closed instance is not shown
        ' again.
        Me.Dispose()
    End Sub

End Class
