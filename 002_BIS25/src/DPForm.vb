''' <summary>
''' Picks the down payments a payment row uses. It lists the customer's or supplier's down
''' payments that have something left, ticks the ones the row already uses with their amounts, and
''' on OK checks that every ticked amount is given and within what is left. The caller reads the
''' ticked rows of DPVDataGridView.
''' </summary>
Public Class DPForm

    Public Enum BrowseTypes
        CustomerDP
        SupplierDP
    End Enum

    Public Property BrowseType As BrowseTypes
    Public Property CustomerDP As List(Of ZENTAVIO.CustomerDownPayment)
    Public Property SupplierDP As List(Of ZENTAVIO.SupplierDownPayment)
    Public Property CustomerPaymentSource As List(Of ZENTAVIO.CustomerPaymentDP)
    Public Property SupplierPaymentSource As List(Of ZENTAVIO.SupplierPaymentDP)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub DPForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
        DPUsedColumn.ValueType = GetType(Decimal)
        DPUsedColumn.DefaultCellStyle.Format = DecimalFormat
        DPLeftColumn.DefaultCellStyle.Format = DecimalFormat
        DPVDataGridView.Rows.Clear()
        If BrowseType = BrowseTypes.CustomerDP Then
            For Each dp In If(CustomerDP, New List(Of ZENTAVIO.CustomerDownPayment))
                Dim no As String = dp.CustomerDownPaymentNo
                Dim used = If(CustomerPaymentSource, New List(Of ZENTAVIO.CustomerPaymentDP)).Where(Function(p) p.CustomerDownPaymentNo = no).Sum(Function(p) p.DPUsed)
                AddRow(no, dp.CustomerDownPaymentID, dp.DownPaymentDate, dp.DPLeft, used)
            Next
        Else
            For Each dp In If(SupplierDP, New List(Of ZENTAVIO.SupplierDownPayment))
                Dim no As String = dp.SupplierDownPaymentNo
                Dim used = If(SupplierPaymentSource, New List(Of ZENTAVIO.SupplierPaymentDP)).Where(Function(p) p.SupplierDownPaymentNo = no).Sum(Function(p) p.DPUsed)
                AddRow(no, dp.SupplierDownPaymentID, dp.DownPaymentDate, dp.DPLeft, used)
            Next
        End If
    End Sub

    ''' <summary>
    ''' A down payment with nothing left is listed only while this row already uses part of it.
    ''' </summary>
    Private Sub AddRow(no As String, id As String, dpDate As Date, dpLeft As Decimal, used As Decimal)
        If dpLeft <= 0 AndAlso used = 0 Then Return
        Dim idx As Integer = DPVDataGridView.Rows.Add()
        With DPVDataGridView.Rows(idx)
            .Cells(DPNoColumn.Index).Value = no
            .Cells(DPIDColumn.Index).Value = id
            .Cells(DateColumn.Index).Value = dpDate.ToString(MySettings.DateFormat)
            .Cells(DPLeftColumn.Index).Value = dpLeft
            .Cells(CheckedColumn.Index).Value = used > 0
            If used > 0 Then .Cells(DPUsedColumn.Index).Value = used
        End With
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        DPVDataGridView.EndEdit()
        For Each row As DataGridViewRow In DPVDataGridView.Rows
            If Not CBool(If(row.Cells(CheckedColumn.Index).Value, False)) Then Continue For
            Dim usedValue = row.Cells(DPUsedColumn.Index).Value
            If usedValue Is Nothing OrElse usedValue.ToString.Trim = "" Then
                ShowInputUsedDPWarning()
                DPVDataGridView.CurrentCell = row.Cells(DPUsedColumn.Index)
                Return
            End If
            If CDec(usedValue) > CDec(row.Cells(DPLeftColumn.Index).Value) Then
                ShowInputUsedDPMaxWarning()
                DPVDataGridView.CurrentCell = row.Cells(DPUsedColumn.Index)
                Return
            End If
        Next
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
