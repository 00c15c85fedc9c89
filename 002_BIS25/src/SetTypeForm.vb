' A Windows Forms dialog lets the user tick suppliers, customers or products in a grid and assign
' the ticked rows to one supplier type, customer type, category or brand. The caller sets SetType
' and the matching entity property before the form loads, because Load reads both to label and
' bind the grid columns, and RefreshData reads them to pick the query. The grid's data source is a
' list of checked-row objects returned by SQL. OKButton_Click filters that same list by IsChecked
' and sends the result to the matching SQL update. A successful update closes the form with
' DialogResult.OK, and the Close button closes it with Cancel.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class SetTypeForm

    ''' <summary>
    ''' Defaults to supplier mode, so a caller that never sets SetType gets the supplier columns,
    ''' query and update.
    ''' </summary>
    Private _SetType As SetTypes = SetTypes.SetSupplier
    ''' <summary>
    ''' In product mode only one of category or brand is expected; when both are set, Load,
    ''' RefreshData and OKButton_Click all take the category.
    ''' </summary>
    Private _Category As Category
    Private _Brand As Brand
    Private _TicketCategory As TicketCategory
    Private _CustomerType As CustomerType
    Private _SupplierType As SupplierType


    Public Property SetType As SetTypes
        Get
            Return _SetType
        End Get
        Set(value As SetTypes)
            _SetType = value
        End Set
    End Property

    ''' <summary>
    ''' Selects which column layout, query and update the form uses.
    ''' </summary>
    Public Enum SetTypes
        SetSupplier
        SetCustomer
        SetProduct
    End Enum

    Public Property Brand() As Brand
        Get
            Return _Brand
        End Get
        Set(ByVal value As Brand)
            _Brand = value
            ' The setter reads BrandName to build the caption, so assigning Nothing throws; the
            ' other entity setters below behave the same way.
            Me.Text = "Set Merek Produk " + _Brand.BrandName
        End Set
    End Property

    Public Property Category() As Category
        Get
            Return _Category
        End Get
        Set(ByVal value As Category)
            _Category = value
            Me.Text = "Set Category Produk " + _Category.CategoryName
        End Set
    End Property

    Public Property TicketCategory() As TicketCategory
        Get
            Return _TicketCategory
        End Get
        Set(ByVal value As TicketCategory)
            _TicketCategory = value
            Me.Text = "Set Category Tiket " + _TicketCategory.TicketCategoryName
        End Set
    End Property

    Public Property CustomerType() As CustomerType
        Get
            Return _CustomerType
        End Get
        Set(ByVal value As CustomerType)
            _CustomerType = value
            Me.Text = "Set Tipe Customer " + _CustomerType.CustomerTypeName
        End Set
    End Property

    Public Property SupplierType() As SupplierType
        Get
            Return _SupplierType
        End Get
        Set(ByVal value As SupplierType)
            _SupplierType = value
            Me.Text = "Set Tipe Supplier " + _SupplierType.SupplierTypeName
        End Set
    End Property


    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing as soon as closing starts means each instance is shown once and must be
        ' recreated for the next use.
        Me.Dispose()
    End Sub

    Public Sub SetbuttonBackColor()
        ' Both buttons follow the application theme colour held by MainForm.
        Me.OKButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
    End Sub


    Public Sub RefreshData()
        ' Status changes only happen outside initialization. In product mode a set category wins,
        ' otherwise Brand must already be set, since its BrandNo is read.
        If Not IsInitializing Then SetStatusLoading()
        If _SetType = SetTypes.SetCustomer Then
            Me.VDataGridView2.DataSource = SQL.SelectCustomerChecked()
        ElseIf _SetType = SetTypes.SetProduct Then
            If Not _Category Is Nothing Then
                Me.VDataGridView2.DataSource = SQL.CreateProductCategory(_Category.CategoryNo)
            Else
                Me.VDataGridView2.DataSource = SQL.CreateProductBrand(_Brand.BrandNo)
            End If
        ElseIf _SetType = SetTypes.SetSupplier Then
            Me.VDataGridView2.DataSource = SQL.CreateTypeSupplier()
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub


    Private Sub MembersTabPage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()

        ' Columns are bound through DataPropertyName to the checked-row properties, so auto
        ' generation stays off to keep only the designed columns.
        Me.VDataGridView2.AutoGenerateColumns = False
        If _SetType = SetTypes.SetCustomer Then
            Me.AllItemCheckBox.Text = "Pilih Semua Sebagai Kategori " + _CustomerType.CustomerTypeName
            ' The Customer-named columns are reused in every mode; each branch only changes
            ' headers and bound property names, and CustomerNoColumn gets no header text.
            Me.VDataGridView2.AutoGenerateColumns = False
            Me.PilihColumn.DataPropertyName = DbColumns.IsChecked
            Me.CustomerIDColumn.HeaderText = "No Pelanggan"
            Me.CustomerNameColumn.HeaderText = "Nama Pelanggan"
            Me.CustomerNoColumn.DataPropertyName = DbColumns.CustomerNo
            Me.CustomerIDColumn.DataPropertyName = DbColumns.CustomerID
            Me.CustomerNameColumn.DataPropertyName = DbColumns.CustomerName
        ElseIf _SetType = SetTypes.SetProduct Then
            If Not _Category Is Nothing Then
                Me.AllItemCheckBox.Text = "Pilih Semua Sebagai Kategori " + _Category.CategoryName
            Else
                Me.AllItemCheckBox.Text = "Pilih Semua Sebagai Merek " + _Brand.BrandName
            End If
            Me.PilihColumn.DataPropertyName = DbColumns.IsChecked
            Me.CustomerIDColumn.HeaderText = "No Produk"
            Me.CustomerNameColumn.HeaderText = "Nama Produk"
            Me.CustomerNoColumn.DataPropertyName = DbColumns.ProductNo
            Me.CustomerIDColumn.DataPropertyName = DbColumns.ProductID
            Me.CustomerNameColumn.DataPropertyName = DbColumns.ProductName
        ElseIf _SetType = SetTypes.SetSupplier Then
            ' Reads SupplierTypeName, so supplier mode needs SupplierType set before Load, just as
            ' customer mode needs CustomerType.
            Me.AllItemCheckBox.Text = "Pilih Semua Sebagai Kategori " + _SupplierType.SupplierTypeName
            Me.CustomerIDColumn.HeaderText = "No Supplier"
            Me.CustomerNameColumn.HeaderText = "Nama Supplier"
            Me.PilihColumn.DataPropertyName = DbColumns.IsChecked
            Me.CustomerNoColumn.DataPropertyName = DbColumns.SupplierNo
            Me.CustomerIDColumn.DataPropertyName = DbColumns.SupplierID
            Me.CustomerNameColumn.DataPropertyName = DbColumns.SupplierName
        End If
        ' RefreshData sets the status too, so outside initialization the sequence is loading,
        ' loading, ready, ready.
        RefreshData()

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AllItemCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AllItemCheckBox.CheckedChanged
        ' Writes the checkbox state into each row's pick cell. For example, checking it with 30
        ' rows sets all 30 to True, and unchecking clears them all, including rows ticked by hand.
        For i = 0 To Me.VDataGridView2.Rows.Count - 1
            Me.VDataGridView2.Rows(i).Cells(PilihColumn.Index).Value = AllItemCheckBox.Checked
        Next
        ' Commits the written values so the bound objects' IsChecked reflects them before OK is
        ' pressed.
        Me.VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        ' EndEdit and then CommitEdit push a checkbox still in edit into its bound object; without
        ' them the last click could be missing from the IsChecked filters below.
        Me.VDataGridView2.EndEdit()
        Me.VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)

        If _SetType = SetTypes.SetSupplier Then
            ' The cast relies on RefreshData having bound a List(Of SupplierChecked) in this mode.
            ' The query keeps only ticked rows, so 2 ticked of 5 gives a list of 2.
            Dim supplier = CType(VDataGridView2.DataSource, List(Of SupplierChecked))
            Dim listSupplier = (From p In supplier
                         Where p.IsChecked
                         Select p).ToList
            If Not SQL.UpdateSupplierType(SupplierType, listSupplier) Then
                ' On failure a warning is shown and the form stays open, so the user can adjust
                ' the ticks and retry.
                ShowUpdateFailedWarning()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        ElseIf _SetType = SetTypes.SetCustomer Then
            ' The cast expects SelectCustomerChecked to return a List(Of CustomerChecked); the
            ' ticked rows go with the current CustomerType to the update.
            Dim customers = CType(VDataGridView2.DataSource, List(Of CustomerChecked))
            Dim listCustomer = (From p In customers
                         Where p.IsChecked
                         Select p).ToList
            If Not SQL.UpdateCustomerType(CustomerType, listCustomer) Then
                ShowUpdateFailedWarning()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        ElseIf _SetType = SetTypes.SetProduct Then
            ' Ticked product rows become new Product objects carrying number, ID, name and
            ' category number. If neither category nor brand is set, no update runs and the form
            ' stays open.
            If Not _Category Is Nothing Then
                Dim products = CType(VDataGridView2.DataSource, List(Of ProductChecked))
                Dim listProduct = (From p In products
                             Where p.IsChecked
                             Select New Product With
                             {
                                  .ProductNo = p.ProductNo,
                                  .ProductID = p.ProductID,
                                  .ProductName = p.ProductName,
                                  .CategoryNo = p.CategoryNo
                              }).ToList
                If Not SQL.UpdateProductCategory(_Category, listProduct) Then
                    ShowUpdateFailedWarning()
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            ElseIf Not _Brand Is Nothing Then
                ' The brand path uses the same mapping as the category path but passes the rows
                ' with _Brand to the brand update.
                Dim products = CType(VDataGridView2.DataSource, List(Of ProductChecked))
                Dim listProduct = (From p In products
                             Where p.IsChecked
                             Select New Product With
                             {
                                  .ProductNo = p.ProductNo,
                                  .ProductID = p.ProductID,
                                  .ProductName = p.ProductName,
                                  .CategoryNo = p.CategoryNo
                              }).ToList
                If Not SQL.UpdateProductBrand(_Brand, listProduct) Then
                    ShowUpdateFailedWarning()
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        End If
    End Sub

End Class
