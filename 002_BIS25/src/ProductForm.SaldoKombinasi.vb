' Fills a panel with one row per product combination, and lets two radio buttons turn margin boxes
' on and off. Each row is a label of that combination's attribute values and a read-only numeric
' box holding its quantity. SetSaldoKombinasi takes detail rows and combination rows from its
' caller, reads attribute text from a table it loads itself, and stacks the rows downward. The
' class also declares enums for product type and form status, and a status-change delegate.
Imports ZENTAVIO
Imports DevExpress.XtraEditors
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.XtraReports.UI.Print

Partial Public Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub SetSaldoKombinasi(ProductCombiDetail As List(Of ProductCombinationDetail), productCombi As List(Of ProductCombination))
        Dim ProductCombinationNo As Long = 0
        ' The whole attribute detail table is read once, then searched in memory for each detail
        ' row by AttributeDetailNo.
        Dim Attribute = SQL.SelectTable(Of AttributeDetail)
        Dim AttributeValue As String = ""
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim StartIDX As Integer = 0
        ' Rows must arrive grouped by CombinationNo, because a new label and quantity box are only
        ' made at the last row of each group, when the next row's number differs or no row follows.
        For i As Integer = StartIDX To ProductCombiDetail.Count - 1

            '=== Attribute ===
            Dim a = (From p In Attribute Where p.AttributeDetailNo = ProductCombiDetail(i).AttributeDetailNo).ToList
            ' A detail number with no matching attribute adds nothing to the label text.
            If a IsNot Nothing AndAlso a.Count > 0 Then
                ' The first value gets no Connector in front of it, so values "Red" then "XL" give
                ' "Red" & Connector & "XL".
                If AttributeValue.Trim <> "" Then
                    AttributeValue &= Connector
                    AttributeValue &= a(0).AttributeValue
                Else
                    AttributeValue = a(0).AttributeValue
                End If
            End If

            ' With CombinationNo values 5, 5, 7, rows 1 and 2 each close a group.
            If i = ProductCombiDetail.Count - 1 OrElse ProductCombiDetail(i + 1).CombinationNo <> ProductCombiDetail(i).CombinationNo Then
                ProductCombinationNo = ProductCombiDetail(i).CombinationNo
                ' A group whose number is 0 gets no controls.
                If ProductCombinationNo <> 0 Then
                    '=== Label ===
                    Dim l As New Label
                    l.Text = AttributeValue
                    ' X stays 0, so labels sit at x=0 and boxes at x=100. Y grows by 30, so the
                    ' second combination sits at y=30.
                    l.Location = New Point(X, Y)

                    '=== Qty ===
                    Dim mkQty As New MultiTypeTextBox
                    mkQty.TextAlign = HorizontalAlignment.Right
                    mkQty.TextboxType = MultiTypeTextBox.TextBoxSpecialField.Angka
                    mkQty.ReadOnly = True
                    mkQty.Location = New Point(X + 100, Y)
                    '===
                    Dim g = (From d In productCombi Where d.CombinationNo = ProductCombiDetail(i).CombinationNo).ToList
                    ' Only the first matching combination's quantity is shown, and the box stays
                    ' empty if none matches.
                    If g IsNot Nothing AndAlso g.Count > 0 Then
                        mkQty.Text = g(0).Qty.ToString(DecimalFormat)
                    End If
                    KombinasiPanel.Controls.Add(mkQty)
                    KombinasiPanel.Controls.Add(l)
                    Y += 30
                    AttributeValue = ""
                End If
            End If
        Next
    End Sub

    Private Sub SalesPriceByMarginRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles SalesPriceByMarginRadioButton.CheckedChanged
        ' The margin box can only be edited while its radio button is checked.
        ProfitMarginMultiTypeTextBox.Enabled = SalesPriceByMarginRadioButton.Checked
    End Sub
    Private Sub PurchasePriceByMarginRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles PurchasePriceByMarginRadioButton.CheckedChanged
        LossMarginMultiTypeTextBox.Enabled = PurchasePriceByMarginRadioButton.Checked
    End Sub

    Public Enum ProductTypes As Integer
        Inventory = 1
        NonInventory = 2
        Services = 3
    End Enum

    Public Enum StatusForm As Integer
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    ''' <summary>
    ''' Handlers receive the new StatusForm as the second argument in place of EventArgs.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

#Region "Linq"
#Region "Focus On Next Button"
#End Region
#Region "Search"
#End Region
#Region "Autocomplete"
#End Region
#Region "Combo Box"
#End Region
#End Region
End Class

#Region "Linq Delegate"

#End Region
