' Edits one voucher record in a Windows form. On load it runs one batched lookup query to fill the
' combo boxes and three multi-select grids (categories, products and branches). It then branches
' on Status: it reloads an existing voucher for editing, generates a fresh ID for adding, or
' replays an old voucher state from a user log read-only. Save validates the inputs and builds a
' Voucher plus link rows from the selected grid rows, then either inserts it or, when editing,
' deletes the stored voucher and saves the rebuilt one. Callers must set Status, and EditedObject
' or EditedUserLog, before the form loads, because the Load handler reads them only once. Typing
' an existing voucher ID and pressing Enter or leaving the box switches the form to editing that
' voucher.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Linq

Public Class VoucherForm
    ''' <summary>
    ''' The voucher being edited. In Edit mode only its VoucherNo matters on entry; Load and Save
    ''' replace it with fresh copies read from the database, and the delete-then-save step removes
    ''' the stored record by it. It is cleared to Nothing in View mode and after save-and-continue.
    ''' </summary>
    Private _EditedObject As Voucher
    ''' <summary>
    ''' Log entry whose OldObject XML supplies the voucher state shown in View mode.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Set only when a save-and-continue succeeds and the user chooses to keep going. The voucher
    ''' list is then still refreshed even if the form is later closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Set by the caller before showing the form in View mode. Load reads only its OldObject.
    ''' </summary>
    Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the caller before showing the form in Edit mode. Load uses only its VoucherNo and
    ''' then overwrites it with the database copy.
    ''' </summary>
    Property EditedObject() As Voucher
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Voucher)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the shared theme colour to every button and turns the transparency setting into a
    ''' fraction for Opacity. For example, a setting of 85 gives Opacity 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        VoucherTypeBrowseButtonButton.BackColor = MainForm.ThemeColor
        BranchBrowseButton.BackColor = MainForm.ThemeColor
        CategoryBrowseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = (MySettings.Transparancy / 100)
    End Sub

#Region "Status"
    ''' <summary>
    ''' Add creates a new voucher and Edit replaces an existing one. View shows a logged state with
    ''' saving disabled. Save does nothing at all while the form is in View or None.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised by the Status setter only when the value actually changes.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As System.Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is updated, so handlers still see the old value in
            ' _State. Setting the same status twice raises nothing.
            If (value <> _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Only the designer controls are built here. Data loading waits for the Load event, after the
    ''' caller has set Status and the edited objects.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Closing disposes the form, so each showing needs a new instance.
    ''' </summary>
    Private Sub VoucherForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The title follows the mode. Edit and None both fall through to the last branch.
    ''' </summary>
    Private Sub VoucherForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If (e = StatusForm.Add) Then
            Me.Text = "Voucher [Baru]"
        ElseIf (e = StatusForm.View) Then
            Me.Text = "Voucher [view]"
        Else
            Me.Text = "Voucher [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' With Cancel as the result, FormClosing refreshes the voucher list only if a
    ''' save-and-continue has already succeeded.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Not Structured Function"
    ''' <summary>
    ''' Returns True when at least one voucher in the given list has the typed ID, ignoring case but
    ''' not surrounding spaces. For example, "vc01" matches "VC01", but " VC01" does not.
    ''' </summary>
    Private Function CheckCode(ByVal List As List(Of Voucher)) As Boolean
        Dim Result = From p As Voucher In List _
                     Where p.VoucherID.ToUpper = VoucherIdMultiTypeTextBox.Text.ToUpper _
                     Select p

        If Result.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Prepares the form for the next voucher after save-and-continue. Only the ID and amount are
    ''' reset, and the ID is immediately refilled with a newly generated one. Discount, combo boxes,
    ''' dates and grid selections keep their values for the next entry.
    ''' </summary>
    Private Sub ClearField()
        VoucherIdMultiTypeTextBox.Text = ""
        AmountTextBoxt.Text = ""
        VoucherIdMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.Voucher, DbColumns.VoucherID, PrimaryColumns.StrVoucherNo)
    End Sub
    ''' <summary>
    ''' Rereads the voucher by number in one batch together with its category, product and branch
    ''' link rows and its references from sales and adjustment details, then copies everything into
    ''' the controls. The argument supplies only VoucherNo and is replaced by the freshly read
    ''' Voucher.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Voucher)

        ' Both save buttons follow the login's update permission for vouchers, so a read-only user
        ' can look but not save.
        NextButton.Enabled = GlobalModule.SQL.CanUpdate(ModuleItemTypes.Voucher)
        SaveButton.Enabled = NextButton.Enabled

        ' Six SELECT statements are joined into one string, each filtered by the same VoucherNo.
        ' SelectTable receives the type arguments in the same order as the statements, and its
        ' mixed result list is split again by type with OfType below.
        Dim SQLQueryString = String.Format("SELECT * FROM {0} where {1} = '{2}' ;", _
                                                DbTable.Voucher, DbColumns.VoucherNo, obj.VoucherNo)
        Dim SQLQueryString_Detail As String = String.Format("SELECT * FROM {0} Where {1} = '{2}';", _
                                                   DbTable.VoucherCategory, DbColumns.VoucherNo, obj.VoucherNo)
        ' Despite the variable name, this statement reads VoucherProduct rows, which matches the
        ' third type argument.
        Dim SQLQueryString_Detail_Branch As String = String.Format("SELECT * FROM {0} Where {1} = '{2}'  ;", _
                                                DbTable.VoucherProduct, DbColumns.VoucherNo, obj.VoucherNo)
        ' Despite the variable name, this statement reads VoucherBranch rows, which matches the
        ' fourth type argument.
        Dim SQLQueryString_Detail_Category As String = String.Format("SELECT * FROM {0} Where {1} = '{2}' ;", _
                                                DbTable.VoucherBranch, DbColumns.VoucherNo, obj.VoucherNo)
        Dim SQLQueryString_Detail_Sales As String = String.Format("SELECT * FROM {0} Where {1} = '{2}' ;", _
                                                DbTable.SalesDetailVoucher, DbColumns.VoucherNo, obj.VoucherNo)
        Dim SQLQueryString_Detail_Adjustment As String = String.Format("SELECT * FROM {0} Where {1} = '{2}'  ;", _
                                               DbTable.AdjustmentDetailVoucher, DbColumns.VoucherNo, obj.VoucherNo)
        Dim Allobj As List(Of Object) = GlobalModule.SQL.SelectTable(Of Voucher, VoucherCategory, VoucherProduct, VoucherBranch, SalesDetailVoucher, AdjustmentDetailVoucher)(SQLQueryString & SQLQueryString_Detail & SQLQueryString_Detail_Branch & _
                            SQLQueryString_Detail_Category & SQLQueryString_Detail_Sales & SQLQueryString_Detail_Adjustment)

        ' If no voucher row comes back, for example because it was deleted in the meantime, the
        ' method returns. The controls and _EditedObject are then left exactly as they were.
        obj = Allobj.OfType(Of Voucher).FirstOrDefault

        If obj Is Nothing Then
            Exit Sub
        End If
        _EditedObject = obj

        VoucherIdMultiTypeTextBox.Text = obj.VoucherID
        ' Only a non-blank discount is shown. A Nothing or all-space discount leaves the box's
        ' current text untouched rather than clearing it.
        If Not obj.Discount Is Nothing Then
            If Not obj.Discount.Trim = "" Then
                DiscountMultiTypeTextBox.Text = obj.Discount
            End If
        End If
        ' The amount is shown with the shared DecimalFormat. A missing amount leaves the current
        ' text in place.
        If obj.Amount.HasValue Then
            AmountTextBoxt.Text = obj.Amount.Value.ToString(DecimalFormat)
        End If

        ' ProductNo is a string key. Nothing clears the combo selection, while a blank string
        ' leaves whatever was selected.
        If Not obj.ProductNo Is Nothing Then
            If Not obj.ProductNo.Trim = "" Then
                ProductMultiColumnComboBox.SelectedValue = obj.ProductNo
            End If
        Else
            ProductMultiColumnComboBox.SelectedIndex = -1
        End If

        ' Each nullable key is mapped to SelectedValue. A missing key clears the selection with
        ' index -1, so stale values from a previous voucher do not remain.
        If obj.VoucherTypeNo.HasValue Then
            VoucherTypeMultiColumnComboBox.SelectedValue = obj.VoucherTypeNo.Value
        Else
            VoucherTypeMultiColumnComboBox.SelectedIndex = -1
        End If

        If obj.CategoryNo.HasValue Then
            CategoryMultiColumnComboBox.SelectedValue = obj.CategoryNo.Value
        Else
            CategoryMultiColumnComboBox.SelectedIndex = -1
        End If

        If obj.BranchNo.HasValue Then
            BranchMultiColumnComboBox.SelectedValue = obj.BranchNo.Value
        Else
            BranchMultiColumnComboBox.SelectedIndex = -1
        End If


        ' The checkbox carries IsUsed both ways; Save writes its state back to IsUsed.
        IsSuspendCheckBox.Checked = obj.IsUsed

        ' Shown as stored. -1 is the lowest value Save ever writes.
        MaxUsageMultiTypeTextBox.Text = obj.MaxUsage.ToString

        VoucherKindMultiColumnComboBox.SelectedValue = obj.VoucherKindNo

        ' If any sales or adjustment detail already references this voucher, the single product
        ' and category combo boxes are disabled. The product, category and branch grids stay
        ' editable.
        Dim SalesDetailVoucherList As List(Of SalesDetailVoucher) = Allobj.OfType(Of SalesDetailVoucher).ToList()
        Dim AdjustmentDetailVoucherList As List(Of AdjustmentDetailVoucher) = Allobj.OfType(Of AdjustmentDetailVoucher).ToList()
        Dim CountReference As Double = SalesDetailVoucherList.Count
        If CountReference > 0 Then
            ProductMultiColumnComboBox.Enabled = False
            CategoryMultiColumnComboBox.Enabled = False
        End If

        CountReference = AdjustmentDetailVoucherList.Count
        If CountReference > 0 Then
            ProductMultiColumnComboBox.Enabled = False
            CategoryMultiColumnComboBox.Enabled = False
        End If

        ' Only the date part is shown; Save writes the picker value back as StartDate.
        StartDateTimePicker.Value = obj.StartDate.Date

        ' The picker's Checked flag stands for "has an expiry date", and Save reads it the same
        ' way. An unchecked picker saves Nothing.
        If obj.ExpiredDate.HasValue Then
            ExpiredDateTime.Checked = True
            ExpiredDateTime.Value = obj.ExpiredDate.Value.Date
        Else
            ExpiredDateTime.Checked = False
        End If

        ' Link rows tell which grid rows belong to this voucher. They are marked by selecting
        ' those rows, and Save reads them back with GetSelectedRows.
        Dim VoucherCategoryList As List(Of VoucherCategory) = Allobj.OfType(Of VoucherCategory).ToList()
        Dim VoucherProductList As List(Of VoucherProduct) = Allobj.OfType(Of VoucherProduct).ToList()
        Dim VoucherBranchList As List(Of VoucherBranch) = Allobj.OfType(Of VoucherBranch).ToList()


        ' Selection is only added here and never cleared first. Rows selected before this call
        ' stay selected.
        If Not VoucherCategoryList Is Nothing AndAlso VoucherCategoryList.Count > 0 Then

            If Not CategoryGridControl.DataSource Is Nothing Then
                ' The cast matches the List(Of Category) bound by LoadGridViewCategoryData. Any
                ' other kind of data source would fail here.
                Dim tempList As List(Of Category) = CategoryGridControl.DataSource

                ' For each grid row i, this looks for a link row with the same CategoryNo.
                ' SelectRow takes a row handle, so index i matches list position i only while the
                ' view keeps the list's order.
                For i As Integer = 0 To tempList.Count - 1
                    ' k gives the query its own copy of the loop index; Count runs the query
                    ' before the next pass.
                    Dim k As Integer = i
                    Dim Result = From p As VoucherCategory In VoucherCategoryList _
                                 Where p.CategoryNo = tempList(k).CategoryNo _
                                 Select p

                    If Not Result Is Nothing AndAlso Result.Count > 0 Then
                        CategoryGridView.SelectRow(i)
                    End If
                Next
            End If
        End If

        If Not VoucherProductList Is Nothing AndAlso VoucherProductList.Count > 0 Then

            If Not ProductGridControl.DataSource Is Nothing Then
                ' The bound List(Of Product) is read through the view here. The rows matched
                ' against it are the role-filtered products, not the full list.
                Dim tempList As List(Of Product) = ProductGridView.DataSource

                For i As Integer = 0 To tempList.Count - 1
                    Dim k As Integer = i
                    Dim Result = From p As VoucherProduct In VoucherProductList _
                                 Where p.ProductNo = tempList(k).ProductNo _
                                 Select p

                    If Not Result Is Nothing AndAlso Result.Count > 0 Then
                        ProductGridView.SelectRow(i)
                    End If
                Next
            End If
        End If

        If Not VoucherBranchList Is Nothing AndAlso VoucherBranchList.Count > 0 Then

            If Not BranchGridControl.DataSource Is Nothing Then
                ' Branch rows are matched by BranchNo in the same way, marking each linked branch
                ' by selecting its row.
                Dim tempList As List(Of Branch) = BranchGridView.DataSource

                For i As Integer = 0 To tempList.Count - 1
                    Dim k As Integer = i
                    Dim Result = From p As VoucherBranch In VoucherBranchList _
                                 Where p.BranchNo = tempList(k).BranchNo _
                                 Select p

                    If Not Result Is Nothing AndAlso Result.Count > 0 Then
                        BranchGridView.SelectRow(i)
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the controls from objects deserialized out of a user log instead of from the database.
    ''' It uses the same field rules as LoadData but does not set button permissions, lock the combo
    ''' boxes or change _EditedObject. A Nothing or empty list, or one without a Voucher, leaves the
    ''' form unchanged.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not (Allobj Is Nothing OrElse Allobj.Count <= 0) Then
            ' Only the first Voucher in the logged list is shown; its link rows come from the same
            ' list.
            Dim Obj As Voucher = Allobj.OfType(Of Voucher).FirstOrDefault
            If Obj Is Nothing Then
                Exit Sub
            End If
            VoucherIdMultiTypeTextBox.Text = Obj.VoucherID
            If Not Obj.Discount Is Nothing Then
                If Not Obj.Discount.Trim = "" Then
                    DiscountMultiTypeTextBox.Text = Obj.Discount
                End If

            End If
            If Obj.Amount.HasValue Then
                AmountTextBoxt.Text = Obj.Amount.Value.ToString(DecimalFormat)
            End If

            ' As in LoadData, Nothing clears the product selection while a blank string keeps the
            ' current one.
            If Not Obj.ProductNo Is Nothing Then
                If Not Obj.ProductNo.Trim = "" Then
                    ProductMultiColumnComboBox.SelectedValue = Obj.ProductNo
                End If

            Else
                ProductMultiColumnComboBox.SelectedIndex = -1
            End If

            If Obj.VoucherTypeNo.HasValue Then
                VoucherTypeMultiColumnComboBox.SelectedValue = Obj.VoucherTypeNo.Value
            Else
                VoucherTypeMultiColumnComboBox.SelectedIndex = -1
            End If

            If Obj.CategoryNo.HasValue Then
                CategoryMultiColumnComboBox.SelectedValue = Obj.CategoryNo.Value
            Else
                CategoryMultiColumnComboBox.SelectedIndex = -1
            End If

            If Obj.BranchNo.HasValue Then
                BranchMultiColumnComboBox.SelectedValue = Obj.BranchNo.Value
            Else
                BranchMultiColumnComboBox.SelectedIndex = -1
            End If


            ' The logged IsUsed value drives the checkbox, but saving is disabled in View mode.
            IsSuspendCheckBox.Checked = Obj.IsUsed

            MaxUsageMultiTypeTextBox.Text = Obj.MaxUsage.ToString

            VoucherKindMultiColumnComboBox.SelectedValue = Obj.VoucherKindNo

            StartDateTimePicker.Value = Obj.StartDate.Date

            If Obj.ExpiredDate.HasValue Then
                ExpiredDateTime.Checked = True
                ExpiredDateTime.Value = Obj.ExpiredDate.Value.Date
            Else
                ExpiredDateTime.Checked = False
            End If

            Dim VoucherCategoryList As List(Of VoucherCategory) = Allobj.OfType(Of VoucherCategory).ToList()
            Dim VoucherProductList As List(Of VoucherProduct) = Allobj.OfType(Of VoucherProduct).ToList()
            Dim VoucherBranchList As List(Of VoucherBranch) = Allobj.OfType(Of VoucherBranch).ToList()

            ' Logged link rows are marked by selecting grid rows, just as in LoadData.
            If Not VoucherCategoryList Is Nothing AndAlso VoucherCategoryList.Count > 0 Then
                If Not CategoryGridControl.DataSource Is Nothing Then
                    Dim tempList As List(Of Category) = CategoryGridControl.DataSource

                    For i As Integer = 0 To tempList.Count - 1
                        Dim k As Integer = i
                        Dim Result = From p As VoucherCategory In VoucherCategoryList _
                                     Where p.CategoryNo = tempList(k).CategoryNo _
                                     Select p

                        If Not Result Is Nothing AndAlso Result.Count > 0 Then
                            CategoryGridView.SelectRow(i)
                        End If
                    Next
                End If

            End If

            If Not VoucherProductList Is Nothing AndAlso VoucherProductList.Count > 0 Then
                If Not ProductGridControl.DataSource Is Nothing Then
                    Dim tempList As List(Of Product) = ProductGridView.DataSource

                    For i As Integer = 0 To tempList.Count - 1
                        Dim k As Integer = i
                        Dim Result = From p As VoucherProduct In VoucherProductList _
                                     Where p.ProductNo = tempList(k).ProductNo _
                                     Select p

                        If Not Result Is Nothing AndAlso Result.Count > 0 Then
                            ProductGridView.SelectRow(i)
                        End If
                    Next
                End If


            End If

            If Not VoucherBranchList Is Nothing AndAlso VoucherBranchList.Count > 0 Then

                If Not BranchGridControl.DataSource Is Nothing Then
                    Dim tempList As List(Of Branch) = BranchGridView.DataSource

                    For i As Integer = 0 To tempList.Count - 1
                        Dim k As Integer = i
                        Dim Result = From p As VoucherBranch In VoucherBranchList _
                                     Where p.BranchNo = tempList(k).BranchNo _
                                     Select p

                        If Not Result Is Nothing AndAlso Result.Count > 0 Then
                            BranchGridView.SelectRow(i)
                        End If
                    Next
                End If

            End If
        End If
    End Sub
#End Region

#Region "Structured Function"
    ''' <summary>
    ''' Lookups are bound before the status branch so that LoadData and LoadLogData can select
    ''' values that already exist in the combo boxes and grids.
    ''' </summary>
    Private Sub CustomerQForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The loading status is shown only when IsInitializing is False, matching the
        ' SetStatusReady call at the end.
        If IsInitializing = False Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' Products and categories are limited to rows whose TotalChild is 0; voucher types,
        ' branches and voucher kinds are read in full.
        Dim SQLQueryStringProduct As String = String.Format("SELECT * FROM {0} Where {1} = 0  ;", _
   DbTable.Product, DbColumns.TotalChild)

        Dim SQLQueryStringVoucherType As String = String.Format("SELECT * FROM {0} ;", _
        DbTable.VoucherType)
        Dim SQLQueryStringCategory As String = String.Format("SELECT * FROM {0} Where {1} = 0  ;", _
            DbTable.Category, DbColumns.TotalChild)
        Dim SQLQueryStringBranch As String = String.Format("SELECT * FROM {0} ;", _
   DbTable.Branch)

        Dim SQLQueryStringVoucherKind As String = String.Format("SELECT * FROM {0} ;", _
  DbTable.VoucherKind)

        ' The five statements and the five type arguments are in the same order; the mixed result
        ' is split with OfType.
        Dim Allobj As List(Of Object) = GlobalModule.SQL.SelectTable(Of Product, VoucherType, Category, Branch, VoucherKind)(SQLQueryStringProduct & SQLQueryStringVoucherType & _
                            SQLQueryStringCategory & SQLQueryStringBranch & SQLQueryStringVoucherKind)

        Dim ProductList As List(Of Product) = Allobj.OfType(Of Product).ToList()
        Dim BranchList As List(Of Branch) = Allobj.OfType(Of Branch).ToList()

        ' The product combo box gets the full product list. Only the product grid is filtered by
        ' the login role.
        Binding.BindProductToComboBox(ProductMultiColumnComboBox, ProductList, "", False)
        Binding.BindVoucherTypeToComboBox(VoucherTypeMultiColumnComboBox, Allobj.OfType(Of VoucherType).ToList)
        Dim CategoryList As List(Of Category) = Allobj.OfType(Of Category).ToList()
        Binding.BindCategoryToComboBox(CategoryMultiColumnComboBox, CategoryList)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, BranchList)
        Binding.BindVoucherKindToComboBox(VoucherKindMultiColumnComboBox, Allobj.OfType(Of VoucherKind).ToList)

        ' The default of 1 matches the value Save uses when the box is left blank.
        MaxUsageMultiTypeTextBox.Text = "1"
        ' The columns must exist before the grids are bound. AutoPopulateColumns is switched off,
        ' so the grids generate none on their own.
        createColumn()
        RefreshGridViewData(CategoryList, ProductList, BranchList)

        ' In Edit mode the voucher is read by VoucherNo here, and LoadData then reads it again
        ' with its link rows. The caller therefore only needs to provide the number.
        If _State = StatusForm.Edit Then
            Me._EditedObject = GlobalModule.SQL.SelectObject(Of Voucher)(DbColumns.VoucherNo, Me._EditedObject.VoucherNo, "")
            LoadData(Me._EditedObject)
        ElseIf _State = StatusForm.Add Then
            VoucherIdMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.Voucher, DbColumns.VoucherID, PrimaryColumns.StrVoucherNo)
        ElseIf _State = StatusForm.View Then
            ' View mode replays the logged old object through LoadLogData. _EditedObject is
            ' cleared only when a log was given, and both save buttons are disabled in every case.
            If Not EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    Dim LogObjectList As List(Of Object) = GlobalModule.SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, GlobalModule.ListType)
                    LoadLogData(LogObjectList)
                End If
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If IsInitializing = False Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Binds the three selection grids; createColumn must already have run.
    ''' </summary>
    Private Sub RefreshGridViewData(ByVal CategoryList As List(Of Category), ByVal Productlist As List(Of Product), _
                                ByVal BranchList As List(Of Branch))
        LoadGridViewCategoryData(CategoryList)
        LoadGridViewProductData(Productlist)
        LoadGridViewBranch(BranchList)
    End Sub
    ''' <summary>
    ''' Builds fixed columns for the three grids, one method per grid.
    ''' </summary>
    Private Sub createColumn()
        CreateProductColumn(ProductGridView)
        CreateCategoryColumn(CategoryGridView)
        CreateBranchColumn(BranchGridView)
    End Sub
    ''' <summary>
    ''' Only products that are not suspended and have TotalChild 0 are shown, further narrowed by
    ''' the login role's filter method. For example, a FilterByCategory role with category 3 sees
    ''' only active leaf products in category 3. Products without a category are dropped in that
    ''' case.
    ''' </summary>
    Private Sub LoadGridViewProductData(ByVal ProductList As List(Of Product))
        ProductGridView.OptionsBehavior.AutoPopulateColumns = False
        ProductGridView.OptionsMenu.EnableColumnMenu = False

        Dim ListToShow As New List(Of Product)


        Select Case GlobalModule.SQL.LoginRole.FilterProductMethodNo
            Case EnumFilterMethods.FilterByDetails
                ' FilterByDetails keeps only products whose ProductNo appears in the role's
                ' product rows.
                ListToShow = (From p As Product In ProductList _
                            Where p.IsSuspended = False AndAlso p.TotalChild = 0 _
                            AndAlso GlobalModule.SQL.LoginRoleProduct.Select(Function(q As RoleProduct) q.ProductNo).Contains(p.ProductNo) _
                            Select p).ToList()

            Case EnumFilterMethods.FilterByCategory
                ListToShow = (From p As Product In ProductList _
                            Where p.IsSuspended = False AndAlso p.TotalChild = 0 _
                            AndAlso (p.CategoryNo.HasValue AndAlso GlobalModule.SQL.LoginRoleCategory.Select(Function(q As RoleCategory) q.CategoryNo).Contains(p.CategoryNo.Value)) _
                            Select p).ToList()

            Case Else
                ListToShow = (From p As Product In ProductList _
                             Where p.IsSuspended = False AndAlso p.TotalChild = 0 _
                             Select p).ToList()

        End Select
        ' The grid is bound to a new list, so the caller's ProductList is never changed.
        ProductGridControl.DataSource = ListToShow
    End Sub

    ''' <summary>
    ''' Branches are shown unfiltered, in the order they were read.
    ''' </summary>
    Private Sub LoadGridViewBranch(ByVal branchList As List(Of Branch))
        BranchGridView.OptionsBehavior.AutoPopulateColumns = False
        BranchGridView.OptionsMenu.EnableColumnMenu = False
        BranchGridControl.DataSource = branchList

    End Sub

    ''' <summary>
    ''' ProductNo is added as a hidden column so the key stays in the row; the user sees only the ID
    ''' and the name.
    ''' </summary>
    Private Sub CreateProductColumn(ByVal Gridview As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn

        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = False
        col.FieldName = DbColumns.ProductNo
        col.Caption = "ProductNo"
        Gridview.Columns.Add(col)

        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = True
        col.FieldName = DbColumns.ProductID
        col.Caption = "Product No"
        Gridview.Columns.Add(col)

        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = True
        col.FieldName = DbColumns.ProductName
        col.Caption = "Nama Product"
        Gridview.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' BranchNo is hidden like ProductNo; only the branch name is visible.
    ''' </summary>
    Private Sub CreateBranchColumn(ByVal Gridview As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn

        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = False
        col.FieldName = DbColumns.BranchNo
        col.Caption = "BranchNo"
        Gridview.Columns.Add(col)


        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = True
        col.FieldName = DbColumns.BranchName
        col.Caption = "Cabang"
        Gridview.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Unlike the other grids, both category columns are visible, including the number.
    ''' </summary>
    Private Sub CreateCategoryColumn(ByVal Gridview As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn


        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = True
        col.FieldName = DbColumns.CategoryNo
        col.Caption = "No Kategori"
        Gridview.Columns.Add(col)


        col = New DevExpress.XtraGrid.Columns.GridColumn()
        col.Visible = True
        col.FieldName = DbColumns.CategoryName
        col.Caption = "Nama Kategori"
        Gridview.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Categories are bound as read, already limited to TotalChild 0 by the load query.
    ''' </summary>
    Private Sub LoadGridViewCategoryData(ByVal CategoryList As List(Of Category))
        CategoryGridView.OptionsBehavior.AutoPopulateColumns = False
        CategoryGridView.OptionsMenu.EnableColumnMenu = False
        CategoryGridControl.DataSource = CategoryList

    End Sub
    ''' <summary>
    ''' Validates the inputs, builds the voucher and its link rows, and saves them. In Edit mode the
    ''' stored voucher is deleted and the rebuilt one is saved with the same VoucherNo. IsNext
    ''' chooses between closing after the save and offering to continue with a new voucher.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        Dim VoucherObj As New Voucher
        ' In View or None the method returns at once, with no message.
        If Not (_State = StatusForm.View Or _State = StatusForm.None) Then

            ' Each failed check shows a warning, focuses the offending control and stops before
            ' anything is written.
            If VoucherIdMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowVoucherIdWarning()
                VoucherIdMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If VoucherKindMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowVoucherKindWarning()
                VoucherKindMultiColumnComboBox.Focus()
                Exit Sub
            End If

            ' A Persentase voucher requires a discount; any other kind requires an amount. For
            ' example, a kind of Nilai with an empty amount box is rejected.
            If Not (VoucherKindMultiColumnComboBox.SelectedValue Is Nothing OrElse CInt(VoucherKindMultiColumnComboBox.SelectedValue) <> EnumVoucherKind.Persentase) Then
                If DiscountMultiTypeTextBox.Text.Trim = "" Then
                    MessageBox.ShowDiscountEmptyWarning()
                    DiscountMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            Else
                If AmountTextBoxt.Text.Trim = "" Then
                    MessageBox.ShowVoucherAmountWarning()
                    AmountTextBoxt.Focus()
                    Exit Sub
                End If
            End If
            If _State = StatusForm.Add Then
                ' For a new voucher, the ID must not exist in the table yet. Only after that check
                ' is a new VoucherNo generated.
                Dim IsUsed As Boolean = GlobalModule.SQL.CheckCode(DbTable.Voucher, DbColumns.VoucherID, VoucherIdMultiTypeTextBox.Text)

                If IsUsed Then
                    MessageBox.ShowIDHasBeenUsed()
                    VoucherIdMultiTypeTextBox.Focus()
                    Exit Sub
                End If
                VoucherObj.VoucherNo = CInt(GlobalModule.SQL.GenerateNo(DbTable.Voucher, DbColumns.VoucherNo))
            ElseIf _State = StatusForm.Edit Then
                ' In Edit mode the stored record is reread, and VoucherObj becomes that stored
                ' object. Fields the form never sets, such as CreatedBy, therefore carry over,
                ' while every field below is overwritten from the controls.
                VoucherObj.VoucherNo = Me._EditedObject.VoucherNo

                Dim tempVoucher As Voucher = GlobalModule.SQL.SelectObject(Of Voucher)(DbColumns.VoucherNo, Me._EditedObject.VoucherNo, "")

                If Not tempVoucher Is Nothing Then
                    Me._EditedObject = tempVoucher
                    VoucherObj = tempVoucher
                Else
                    ' If the stored voucher has vanished, the user can save it again as new.
                    ' Choosing Yes switches to Add, which also makes the created fields and the
                    ' insert branch below apply, while VoucherObj keeps the old VoucherNo.
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Me.Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

                ' The ID is checked against the table only when it changed, ignoring case. An
                ' unchanged ID would otherwise be reported as taken by the voucher itself.
                If Not _EditedObject.VoucherID.ToUpper = VoucherIdMultiTypeTextBox.Text.ToUpper Then


                    Dim IsUsed As Boolean = GlobalModule.SQL.CheckCode(DbTable.Voucher, DbColumns.VoucherID, VoucherIdMultiTypeTextBox.Text)
                    If IsUsed Then
                        MessageBox.ShowIDHasBeenUsed()
                        VoucherIdMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            End If


            ' Creator and creation time are set only for new vouchers; edits keep the stored
            ' values.
            If _State = StatusForm.Add Then
                VoucherObj.CreatedBy = GlobalModule.SQL.LoginUser.UserName
                VoucherObj.CreatedOn = GlobalModule.Now()
            End If


            ' A non-numeric amount makes the CType conversion throw; a blank box stores Nothing.
            If Not AmountTextBoxt.Text.Trim = "" Then
                VoucherObj.Amount = CType(AmountTextBoxt.Text, Decimal)
            Else
                VoucherObj.Amount = Nothing
            End If

            VoucherObj.VoucherID = VoucherIdMultiTypeTextBox.Text

            If ExpiredDateTime.Checked Then
                VoucherObj.ExpiredDate = ExpiredDateTime.Value
            Else
                VoucherObj.ExpiredDate = Nothing
            End If

            If Not ProductMultiColumnComboBox.SelectedValue Is Nothing Then
                VoucherObj.ProductNo = ProductMultiColumnComboBox.SelectedValue.ToString()
            Else
                VoucherObj.ProductNo = Nothing
            End If

            If Not VoucherTypeMultiColumnComboBox.SelectedValue Is Nothing Then
                VoucherObj.VoucherTypeNo = VoucherTypeMultiColumnComboBox.SelectedValue
            Else
                VoucherObj.VoucherTypeNo = Nothing
            End If

            ' A blank discount is stored as an empty string, not Nothing; LoadData treats the two
            ' alike.
            If Not DiscountMultiTypeTextBox.Text.Trim = "" Then
                VoucherObj.Discount = DiscountMultiTypeTextBox.Text
            Else
                VoucherObj.Discount = ""
            End If

            If Not BranchMultiColumnComboBox.SelectedValue Is Nothing Then
                VoucherObj.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
            Else
                VoucherObj.BranchNo = Nothing
            End If

            If Not CategoryMultiColumnComboBox.SelectedValue Is Nothing Then
                VoucherObj.CategoryNo = CInt(CategoryMultiColumnComboBox.SelectedValue)
            Else
                VoucherObj.CategoryNo = Nothing
            End If
            ' A blank box gives 1, anything below -1 becomes -1, and all other values are taken as
            ' integers. For example, "-5" is saved as -1, "-1" stays -1 and "3" stays 3.
            If MaxUsageMultiTypeTextBox.Text.Trim = "" Then
                VoucherObj.MaxUsage = 1
            Else
                If MaxUsageMultiTypeTextBox.TextToDecimal < -1 Then
                    VoucherObj.MaxUsage = -1
                Else
                    VoucherObj.MaxUsage = MaxUsageMultiTypeTextBox.TextToInteger
                End If
            End If


            ' The picker's full value is stored, so it may carry a time of day that LoadData later
            ' drops.
            VoucherObj.StartDate = StartDateTimePicker.Value

            VoucherObj.UpdateBy = GlobalModule.SQL.LoginUser.UserName
            VoucherObj.UpdateOn = GlobalModule.Now()
            VoucherObj.IsUsed = IsSuspendCheckBox.Checked

            If Not VoucherKindMultiColumnComboBox.SelectedValue Is Nothing Then
                VoucherObj.VoucherKindNo = VoucherKindMultiColumnComboBox.SelectedValue
            Else
                VoucherObj.VoucherKindNo = EnumVoucherKind.Nilai
            End If


            ' Link rows are rebuilt from the current grid selections. Each one gets this voucher's
            ' VoucherNo, which for a new voucher is the number generated above.
            Dim VoucherCategoryList As New List(Of VoucherCategory)
            Dim VoucherProductList As New List(Of VoucherProduct)
            Dim VoucherBranchList As New List(Of VoucherBranch)

            Dim SelectedIndexArray As Integer() = ProductGridView.GetSelectedRows

            For Each itemIndex As Integer In SelectedIndexArray
                ' Group rows hold no data object, so they are skipped.
                If ProductGridView.IsGroupRow(itemIndex) Then
                    'Do Nothing
                Else
                    Dim tempVoucherProduct As New VoucherProduct
                    tempVoucherProduct.VoucherNo = VoucherObj.VoucherNo

                    ' GetRow can return a DataRowView, a DataRow or the bound object itself,
                    ' depending on the data source, and all three are handled. This form binds
                    ' typed lists, so the last branch is the one that applies to its own grids.
                    Dim tempObject As Object = ProductGridView.GetRow(itemIndex)
                    If TypeOf tempObject Is DataRowView Then
                        tempVoucherProduct.ProductNo = DataRowToObject(Of Product)(CType(tempObject, DataRowView).Row).ProductNo
                    ElseIf TypeOf tempObject Is DataRow Then
                        tempVoucherProduct.ProductNo = DataRowToObject(Of Product)(CType(tempObject, DataRow)).ProductNo
                    Else
                        tempVoucherProduct.ProductNo = CType(tempObject, Product).ProductNo
                    End If
                    VoucherProductList.Add(tempVoucherProduct)
                End If
            Next


            ' Categories are collected the same way as products, one link row per selected data
            ' row.
            Dim SelectedIndexArrayCategory As Integer() = CategoryGridView.GetSelectedRows

            For Each itemIndex As Integer In SelectedIndexArrayCategory
                If CategoryGridView.IsGroupRow(itemIndex) Then
                    'Do Nothing
                Else
                    Dim tempVoucherCategory As New VoucherCategory
                    tempVoucherCategory.VoucherNo = VoucherObj.VoucherNo

                    Dim tempObject As Object = CategoryGridView.GetRow(itemIndex)
                    If TypeOf tempObject Is DataRowView Then
                        tempVoucherCategory.CategoryNo = DataRowToObject(Of Category)(CType(tempObject, DataRowView).Row).CategoryNo
                    ElseIf TypeOf tempObject Is DataRow Then
                        tempVoucherCategory.CategoryNo = (DataRowToObject(Of Category)(CType(tempObject, DataRow))).CategoryNo
                    Else
                        tempVoucherCategory.CategoryNo = CType(tempObject, Category).CategoryNo
                    End If
                    VoucherCategoryList.Add(tempVoucherCategory)
                End If
            Next


            ' Branches are collected the same way, one link row per selected data row.
            Dim SelectedIndexArrayBranch As Integer() = BranchGridView.GetSelectedRows

            For Each itemIndex As Integer In SelectedIndexArrayBranch
                If BranchGridView.IsGroupRow(itemIndex) Then
                    'Do Nothing
                Else
                    Dim tempVoucherBranch As New VoucherBranch
                    tempVoucherBranch.VoucherNo = VoucherObj.VoucherNo

                    Dim tempObject As Object = BranchGridView.GetRow(itemIndex)
                    If TypeOf tempObject Is DataRowView Then
                        tempVoucherBranch.BranchNo = DataRowToObject(Of Branch)(CType(tempObject, DataRowView).Row).BranchNo
                    ElseIf TypeOf tempObject Is DataRow Then
                        tempVoucherBranch.BranchNo = (DataRowToObject(Of Branch)(CType(tempObject, DataRow))).BranchNo
                    Else
                        tempVoucherBranch.BranchNo = (CType(tempObject, Branch)).BranchNo
                    End If
                    VoucherBranchList.Add(tempVoucherBranch)
                End If
            Next

            ' A new voucher is inserted directly. An edit first deletes the stored voucher and
            ' then saves the rebuilt one, passing along the same listLog variable. If the delete
            ' fails, nothing is saved and the failure message is shown.
            Dim IsSuccess As Boolean = False

            Dim listVoucher As New List(Of Voucher)
            If _State = StatusForm.Add Then
                IsSuccess = GlobalModule.SQL.SaveVoucher(VoucherObj, VoucherCategoryList, VoucherProductList, VoucherBranchList, Nothing, True)
            Else
                Dim listLog As XElement = Nothing
                listVoucher.Add(_EditedObject)
                Dim IsSuccessDelete As Boolean = GlobalModule.SQL.DeleteVoucherWithSP(listVoucher, listLog, False)
                If IsSuccessDelete Then
                    IsSuccess = GlobalModule.SQL.SaveVoucher(VoucherObj, VoucherCategoryList, VoucherProductList, VoucherBranchList, listLog, False)
                End If
            End If
            ' After a plain save the form closes with OK. After save-and-continue, Yes keeps the
            ' form open in Add mode with a new ID, and No closes it with OK.
            If IsSuccess Then
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        ' Switching to Add updates the title. Clearing _EditedObject keeps the
                        ' next save from treating the previous voucher as the one being edited.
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

        End If
    End Sub
#End Region

#Region "Group Binding Function"

#End Region

    ''' <summary>
    ''' A plain save closes the form after success.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Saves, then offers to continue with a new voucher.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The voucher list is refreshed when a successful save has closed the form with OK, or when
        ' records were saved through save-and-continue before the form was closed.
        If DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshVoucher()
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the lookup, and leaving the box runs it again. In Edit mode the second run stops
    ''' early because the ID now matches the loaded voucher.
    ''' </summary>
    Private Sub VoucherIdMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles VoucherIdMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub

    ''' <summary>
    ''' Switches the form to editing an existing voucher when its ID is typed. In Add mode any
    ''' matching ID loads it; in Edit mode only an ID different from the loaded one does; View never
    ''' does. The comparison trims and ignores case, but the database lookup uses the text as typed.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If Me._EditedObject.VoucherID.ToUpper.Trim = VoucherIdMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            Exit Sub
        End If
        Dim TempVoucher As Voucher = GlobalModule.SQL.SelectObject(Of Voucher)(DbColumns.VoucherID, VoucherIdMultiTypeTextBox.Text, "")

        If Not TempVoucher Is Nothing Then
            ' Status is set before loading, so the title changes even if LoadData returns early.
            Status = StatusForm.Edit
            _EditedObject = TempVoucher
            LoadData(TempVoucher)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the ID box runs the same lookup as pressing Enter.
    ''' </summary>
    Private Sub VoucherIdMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles VoucherIdMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub VoucherIdMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VoucherIdMultiTypeTextBox.TextChanged
    End Sub

    ''' <summary>
    ''' The product browser rebinds the combo box so the chosen product can be selected, then clears
    ''' the category. Browsing a category clears the product in turn.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Products
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As Product = f.SelectedObject
            Binding.RebindingProductComboBox(obj, ProductMultiColumnComboBox)
            ProductMultiColumnComboBox.SelectedValue = obj.ProductNo
            CategoryMultiColumnComboBox.SelectedIndex = -1
        End If
        ' The dialog is disposed whether or not a product was chosen.
        f.Dispose()
    End Sub

    Private Sub ProductMultiColumnComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click, Label6.Click

    End Sub

    ''' <summary>
    ''' Rebinds the voucher-type combo box with the chosen type, then selects it.
    ''' </summary>
    Private Sub VoucherTypeBrowseButtonButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherTypeBrowseButtonButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.VoucherType
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As VoucherType = f.SelectedObject
            Binding.RebindingVoucherTypeComboBox(obj, VoucherTypeMultiColumnComboBox)
            VoucherTypeMultiColumnComboBox.SelectedValue = obj.VoucherTypeNo
        End If
        f.Dispose()
    End Sub

    Private Sub VoucherTypeMultiColumnComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VoucherTypeMultiColumnComboBox.SelectedIndexChanged, VoucherKindMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click, Label10.Click

    End Sub

    ''' <summary>
    ''' Rebinds the branch combo box with the chosen branch, then selects it. Unlike the product and
    ''' category browsers, it clears no other box.
    ''' </summary>
    Private Sub BranchBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranchBrowseButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Branch
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As Branch = f.SelectedObject
            Binding.RebindingBranchComboBox(obj, BranchMultiColumnComboBox)
            BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Rebinds the category combo box with the chosen category, then clears the product selection.
    ''' </summary>
    Private Sub CategoryBrowseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryBrowseButton.Click
        Dim f As New BrowseForm
        f.BrowseType = BrowseForm.BrowseTypes.Category
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As Category = f.SelectedObject
            Binding.RebindingCategoryComboBox(obj, CategoryMultiColumnComboBox)
            CategoryMultiColumnComboBox.SelectedValue = obj.CategoryNo
            ProductMultiColumnComboBox.SelectedIndex = -1
        End If
        f.Dispose()
    End Sub


    Private Sub ProductMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductMultiColumnComboBox.SelectedValueChanged

    End Sub

    Private Sub CategoryMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryMultiColumnComboBox.SelectedValueChanged

    End Sub
End Class
