Imports ZENTAVIO

''' <summary>
''' Edits the ten price levels of an item (ProductForm: SalesPriceLevelList) or of a room's additional
''' price (RoomForm: Tipe RoomPrice, RoomAdditionalPriceLevel). The caller's list is edited in place on
''' Save, which closes the dialog with OK; the caller reads level 1 back from its own list.
''' </summary>
Public Class SalesPriceLevelForm
    Public Enum PriceTypes
        SalesPrice
        RoomPrice
    End Enum

    Public Property Tipe As PriceTypes = PriceTypes.SalesPrice
    Public Property SalesPriceLevelList As List(Of SalesPriceLevel)
    Public Property RoomAdditionalPriceLevel As List(Of RoomAdditionalPriceLevel)

    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub SalesPriceLevelForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' One row a level, in level order.
    ''' </summary>
    Private Sub SalesPriceLevelForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        PriceColumn.ValueType = GetType(System.Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        VDataGridView1.Rows.Clear()
        If Tipe = PriceTypes.RoomPrice Then
            If RoomAdditionalPriceLevel IsNot Nothing Then
                For Each Item In RoomAdditionalPriceLevel.OrderBy(Function(x) x.AdditionalPriceLevelNo)
                    VDataGridView1.Rows.Add(Item.AdditionalPriceLevelNo, Item.AdditionalPrice)
                Next
            End If
        ElseIf SalesPriceLevelList IsNot Nothing Then
            For Each Item In SalesPriceLevelList.OrderBy(Function(x) x.SalesPriceLevelNo)
                VDataGridView1.Rows.Add(Item.SalesPriceLevelNo, Item.SalesPrice)
            Next
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Writes each row's price into the caller's level of the same number; an empty cell counts as 0.
    ''' </summary>
    Sub save()
        Me.VDataGridView1.EndEdit()
        Me.VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        For i = 0 To Me.VDataGridView1.RowCount - 1
            Dim LevelNo As Byte = CByte(VDataGridView1.Item(LevelColumn.Index, i).Value)
            Dim Value As Object = VDataGridView1.Item(PriceColumn.Index, i).Value
            Dim Price As Decimal = If(Value Is Nothing OrElse IsDBNull(Value) OrElse CStr(Value).Trim() = "", 0D, CDec(Value))
            If Tipe = PriceTypes.RoomPrice Then
                For Each Item In RoomAdditionalPriceLevel.Where(Function(x) x.AdditionalPriceLevelNo = LevelNo)
                    Item.AdditionalPrice = Price
                Next
            Else
                For Each Item In SalesPriceLevelList.Where(Function(x) x.SalesPriceLevelNo = LevelNo)
                    Item.SalesPrice = Price
                Next
            End If
        Next
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click
        save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
