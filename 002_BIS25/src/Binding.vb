' Fills MultiColumnComboBox controls, and two DataGridView combo columns, with lookup rows, either
' read through SQL.SelectTable or taken from a list the caller already holds. Each Bind method
' first sets ValueMember, DisplayMember, ColumnWidth and BindingColumn from DbColumns names, then
' assigns DataSource. The customer, supplier, product and supplier/customer type binders narrow
' their rows by the login role, read from SQL.LoginRole and the SQL.LoginRole* lists. The
' Rebinding methods read back the List(Of T) that a Bind method stored in DataSource, and reload
' it from the database only when a given object is missing from that list.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>
''' Every member is Shared and the class holds no fields. Between calls it consults only what SQL
''' exposes (LoginRole and the LoginRole* lists) and whatever list a combo's DataSource already
''' holds.
''' </summary>
Public Class Binding

    ''' <summary>
    ''' A Tipe of 2 builds a list without the Dikirim status and adds an in-memory "Belum Bayar"
    ''' row. Any other Tipe value reads the table without the DiAmbil and DiPesan statuses.
    ''' </summary>
    Public Shared Sub BindPOSOrderStatus(cb As IxroRel.Control.MultiColumnComboBox, Tipe As Byte)

        cb.ValueMember = DbColumns.POSOrderStatusNo
        cb.DisplayMember = DbColumns.POSOrderStatusName
        ' ColumnWidth takes a string, and here it is the control's own width, so the one
        ' BindingColumn fills the dropdown; a control 200 wide gets "200". Most single-column
        ' binders below repeat this pattern.
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.POSOrderStatusName

        If Tipe = 2 Then 'Hanya belum bayar dan LunaS
            ' The WHERE text is the column name, then "<>", then the Byte value of the enum
            ' member. The extra -1 and empty-string arguments are passed to that SelectTable
            ' overload as they stand.
            Dim ListStatus As List(Of POSOrderStatus) = SQL.SelectTable(Of POSOrderStatus)(DbColumns.POSOrderStatusNo & "<>" & CByte(EnumPOSOrderStatus.Dikirim), -1, "")
            'Belum ada di db, jadi harus di tambahin manual
            Dim belumbayar As New POSOrderStatus
            ' This row exists only in memory and gets number 0, so choosing it gives a ValueMember
            ' of 0 without any stored row needing that number.
            belumbayar.POSOrderStatusNo = 0
            belumbayar.POSOrderStatusName = "Belum Bayar"
            ListStatus.Add(belumbayar)
            ' Sorting ascending by POSOrderStatusNo places the 0 row ahead of every stored status
            ' with a larger number. ToList builds the new list that DataSource receives.
            cb.DataSource = ListStatus.OrderBy(Function(p) p.POSOrderStatusNo).ToList
        Else
            ' The two exclusions are joined with AND, so both statuses drop out together, while
            ' Dikirim stays available in this branch.
            cb.DataSource = SQL.SelectTable(Of POSOrderStatus)(DbColumns.POSOrderStatusNo & "<>" & CByte(EnumPOSOrderStatus.DiAmbil) & " AND " & DbColumns.POSOrderStatusNo & "<>" & CByte(EnumPOSOrderStatus.DiPesan))
        End If


    End Sub

    ''' <summary>
    ''' The value is JobTypeNo, the visible and searchable column is JobTypeName, and the rows are
    ''' the whole JobType table.
    ''' </summary>
    Public Shared Sub BindJobType(cb As IxroRel.Control.MultiColumnComboBox)

        cb.ValueMember = DbColumns.JobTypeNo
        cb.DisplayMember = DbColumns.JobTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.JobTypeName
        cb.DataSource = SQL.SelectTable(Of JobType)()
    End Sub
    ''' <summary>
    ''' Where goes straight to SQL.SelectTable, so the caller is responsible for its content and its
    ''' quoting.
    ''' </summary>
    Public Shared Sub BindPOSOrderStatus(cb As IxroRel.Control.MultiColumnComboBox, Where As String)
        cb.ValueMember = DbColumns.POSOrderStatusNo
        cb.DisplayMember = DbColumns.POSOrderStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.POSOrderStatusName
        cb.DataSource = SQL.SelectTable(Of POSOrderStatus)(Where)
    End Sub

    ''' <summary>
    ''' This overload binds every room; the overload taking a RoomStatus restricts rooms by status
    ''' instead.
    ''' </summary>
    Public Shared Sub BindRoomToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.RoomNo
        cb.DisplayMember = DbColumns.RoomName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.RoomName
        cb.DataSource = SQL.SelectTable(Of Room)()
    End Sub
    ''' <summary>
    ''' Feedback types are shown by name, and their number is the selected value.
    ''' </summary>
    Public Shared Sub BindFeedbackToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FeedbackTypeNo
        cb.DisplayMember = DbColumns.FeedbackTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FeedbackTypeName
        cb.DataSource = SQL.SelectTable(Of FeedbackType)()
    End Sub

    Public Shared Sub BindRoomStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.RoomStatusNo
        cb.DisplayMember = DbColumns.RoomStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.RoomStatusName
        cb.DataSource = SQL.SelectTable(Of RoomStatus)()
    End Sub

    Public Shared Sub BindTableStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TableStatusNo
        cb.DisplayMember = DbColumns.TableStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TableStatusName
        cb.DataSource = SQL.SelectTable(Of TableStatus)()
    End Sub

    Public Shared Sub BindLokerStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.LockerStatusNo
        cb.DisplayMember = DbColumns.LockerStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.LockerStatusName
        cb.DataSource = SQL.SelectTable(Of LokerStatus)()
    End Sub

    Public Shared Sub BindTherapystStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TherapystStatusNo
        cb.DisplayMember = DbColumns.TherapystStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TherapystStatusName
        cb.DataSource = SQL.SelectTable(Of TherapystStatus)()
    End Sub

    Public Shared Sub BindVoucherTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.VoucherTypeNo
        cb.DisplayMember = DbColumns.VoucherTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.VoucherTypeName
        cb.DataSource = SQL.SelectTable(Of VoucherType)()
    End Sub

    ''' <summary>
    ''' Overloads that take a list skip the database and hand the caller's list to DataSource with
    ''' no filtering or sorting.
    ''' </summary>
    Public Shared Sub BindVoucherTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, VoucherTypeList As List(Of VoucherType))
        cb.ValueMember = DbColumns.VoucherTypeNo
        cb.DisplayMember = DbColumns.VoucherTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.VoucherTypeName
        cb.DataSource = VoucherTypeList
    End Sub

    Public Shared Sub BindVoucherKindToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.VoucherKindNo
        cb.DisplayMember = DbColumns.VoucherKindName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.VoucherKindName
        cb.DataSource = SQL.SelectTable(Of VoucherKind)()
    End Sub
    Public Shared Sub BindVoucherKindToComboBox(cb As IxroRel.Control.MultiColumnComboBox, VoucherKindList As List(Of VoucherKind))
        cb.ValueMember = DbColumns.VoucherKindNo
        cb.DisplayMember = DbColumns.VoucherKindName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.VoucherKindName
        cb.DataSource = VoucherKindList
    End Sub


    Public Shared Sub BindTherapistToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TherapystNo
        cb.DisplayMember = DbColumns.TherapystName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TherapystName
        cb.DataSource = SQL.SelectTable(Of Therapyst)()
    End Sub

    Public Shared Sub BindFilterMethodeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FilterMethodNo
        cb.DisplayMember = DbColumns.FilterMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FilterMethodName
        cb.DataSource = SQL.SelectTable(Of FilterMethod)()
    End Sub

    Public Shared Sub BindFilterReportMethodeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FilterReportMethodNo
        cb.DisplayMember = DbColumns.FilterReportMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FilterReportMethodName
        cb.DataSource = SQL.SelectTable(Of FilterReportMethod)()
    End Sub

    Public Shared Sub BindFilterAccountMethodeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FilterMethodNo
        cb.DisplayMember = DbColumns.FilterMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FilterMethodName
        cb.DataSource = SQL.SelectTable(Of FilterAccountMethod)()
    End Sub

    Public Shared Sub BindFilterSalesMethodeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FilterSalesMethodNo
        cb.DisplayMember = DbColumns.FilterSalesMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FilterSalesMethodName
        cb.DataSource = SQL.SelectTable(Of FilterSalesMethod)()
    End Sub

    Public Shared Sub BindFilterJVMethodeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FilterJVMethodNo
        cb.DisplayMember = DbColumns.FilterJVMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FilterJVMethodName
        cb.DataSource = SQL.SelectTable(Of FilterJVMethod)()
    End Sub

    ''' <summary>
    ''' Province, country and city combos show two columns, number first. The widths "50 | 150" and
    ''' the BindingColumn text are both pipe-separated with two entries each. Leaving the list as
    ''' Nothing reads the whole table instead.
    ''' </summary>
    Public Shared Sub BindProvinceToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional ProvinceList As List(Of Province) = Nothing)
        cb.ValueMember = DbColumns.ProvinceNo
        cb.DisplayMember = DbColumns.ProvinceName
        cb.ColumnWidth = "50 | 150"
        cb.BindingColumn = DbColumns.ProvinceNo & "|" & DbColumns.ProvinceName

        If ProvinceList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Province)()
        Else
            cb.DataSource = ProvinceList
        End If

    End Sub

    ''' <summary>
    ''' Leaving BranchList as Nothing loads every Branch row, and RebindingBranchComboBox uses that
    ''' form.
    ''' </summary>
    Public Shared Sub BindBranchToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional BranchList As List(Of Branch) = Nothing)
        cb.ValueMember = DbColumns.BranchNo
        cb.DisplayMember = DbColumns.BranchName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.BranchName
        If BranchList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Branch)()
        Else
            cb.DataSource = BranchList
        End If

    End Sub

    Public Shared Sub BindCountryToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional CountryList As List(Of Country) = Nothing)
        cb.ValueMember = DbColumns.CountryNo
        cb.DisplayMember = DbColumns.CountryName
        cb.ColumnWidth = "50 | 150"
        cb.BindingColumn = DbColumns.CountryNo & "|" & DbColumns.CountryName

        If CountryList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Country)()
        Else
            cb.DataSource = CountryList
        End If

    End Sub

    Public Shared Sub BindCityToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional CityList As List(Of City) = Nothing)
        cb.ValueMember = DbColumns.CityNo
        cb.DisplayMember = DbColumns.CityName
        cb.ColumnWidth = "50 | 150"
        cb.BindingColumn = DbColumns.CityNo & "|" & DbColumns.CityName
        If CityList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of City)()
        Else
            cb.DataSource = CityList
        End If

    End Sub

    Public Shared Sub BindBrandToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.BrandNo
        cb.DisplayMember = DbColumns.BrandName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.BrandName
        cb.DataSource = SQL.SelectTable(Of Brand)()
    End Sub

    Public Shared Sub BindBrandToComboBox(cb As IxroRel.Control.MultiColumnComboBox, BrandList As List(Of Brand))
        cb.ValueMember = DbColumns.BrandNo
        cb.DisplayMember = DbColumns.BrandName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.BrandName
        cb.DataSource = BrandList
    End Sub

    Public Shared Sub BindTicketCategoryToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TicketCategoryNo
        cb.DisplayMember = DbColumns.TicketCategoryName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TicketCategoryName
        cb.DataSource = SQL.SelectTable(Of TicketCategory)()
    End Sub


    Public Shared Sub BindTechnicianTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TechnicianTypeNo
        cb.DisplayMember = DbColumns.TechnicianTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TechnicianTypeName
        cb.DataSource = SQL.SelectTable(Of TechnicianType)()
    End Sub
    Public Shared Sub BindTicketDepartmentToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TicketDepartmentNo
        cb.DisplayMember = DbColumns.TicketDepartmentName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TicketDepartmentName
        cb.DataSource = SQL.SelectTable(Of TicketDepartment)()
    End Sub
    Public Shared Sub BindDepreciationMethodToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.DepreciationMethodNo
        cb.DisplayMember = DbColumns.DepreciationMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.DepreciationMethodName
        cb.DataSource = SQL.SelectTable(Of DepreciationMethod)()
    End Sub

    Public Shared Sub BindCurrencyToComboBox(cb As IxroRel.Control.MultiColumnComboBox, CurrencyList As List(Of Currency))
        cb.ValueMember = DbColumns.CurrencyNo
        cb.DisplayMember = DbColumns.CurrencyName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.CurrencyName
        cb.DataSource = CurrencyList
    End Sub
    Public Shared Sub BindCurrencyToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.CurrencyNo
        cb.DisplayMember = DbColumns.CurrencyName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.CurrencyName
        cb.DataSource = SQL.SelectTable(Of Currency)()
    End Sub

    ''' <summary>
    ''' With a customer number, only that customer's down payments with DPLeft above zero and
    ''' IsChequeVoid = 0 are listed. With the default empty string, or only spaces, every
    ''' CustomerDownPayment row is listed. The argument must not be Nothing, because Trim is called
    ''' on it directly.
    ''' </summary>
    Public Shared Sub BindCustomerDPToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional customerno As String = "")
        cb.ValueMember = DbColumns.CustomerDownPaymentNo
        cb.DisplayMember = DbColumns.CustomerDownPaymentID
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.CustomerDownPaymentID
        If customerno.Trim <> "" Then
            ' Each single quote in customerno is doubled before the value is placed between
            ' quotes, so a number written O'1 becomes 'O''1' in the WHERE text.
            cb.DataSource = SQL.SelectTable(Of CustomerDownPayment)(DbColumns.CustomerNo & " ='" & Replace(customerno, "'", "''") & "' AND " & DbColumns.DPLeft & ">0 AND " & DbColumns.IsChequeVoid & "=0")
        Else
            cb.DataSource = SQL.SelectTable(Of CustomerDownPayment)()
        End If
    End Sub

    Public Shared Sub BindTermsToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional TermList As List(Of Term) = Nothing)
        cb.ValueMember = DbColumns.TermNo
        cb.DisplayMember = DbColumns.TermName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TermName
        If TermList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Term)()
        Else
            cb.DataSource = TermList
        End If

    End Sub

    ''' <summary>
    ''' A Status of True lists every ContactSource; False narrows the list to the row whose
    ''' ContactSourceNo is 1.
    ''' </summary>
    Public Shared Sub BindContactSourceComboBox(cb As IxroRel.Control.MultiColumnComboBox, Status As Boolean)

        cb.ValueMember = DbColumns.ContactSourceNo
        cb.DisplayMember = DbColumns.ContactSourceName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ContactSourceName

        If Status = True Then

            cb.DataSource = SQL.SelectTable(Of ContactSource)()

        Else

            cb.DataSource = SQL.SelectTable(Of ContactSource)(DbColumns.ContactSourceNo & "=" & CByte(1))

        End If


    End Sub


    ''' <summary>
    ''' Suppliers are read with IsSuspended = 0 plus the login role's supplier restriction.
    ''' SupplierNo names one supplier that must stay selectable even when that filter would hide it.
    ''' </summary>
    Public Shared Sub BindSupplierToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional SupplierNo As String = "")
        cb.ValueMember = DbColumns.SupplierNo
        cb.DisplayMember = DbColumns.SupplierName
        ' The two widths, for ID and then name, match the two pipe-separated BindingColumn
        ' entries, while DisplayMember is the name alone.
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.SupplierID & "|" & DbColumns.SupplierName
        Dim WhereSupplier As String = ""
        ' FilterByDetails appends SQL.SupplierIn and FilterByCategory appends SQL.SupplierTypeIn.
        ' Any other method leaves WhereSupplier empty, so only IsSuspended=0 applies. The leading
        ' " AND " lets the clause follow "IsSuspended=0 ".
        If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            WhereSupplier = " AND " & SQL.SupplierIn
        ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            WhereSupplier = " AND " & SQL.SupplierTypeIn
        End If
        If SupplierNo <> "" Then
            Dim ListSupplier As List(Of Supplier) = SQL.SelectTable(Of Supplier)(DbColumns.IsSuspended & "=0 " & WhereSupplier)
            Dim Resultquery = From p In ListSupplier Where p.SupplierNo = SupplierNo Select p
            ' When the given supplier is already among the filtered rows, the list is bound in the
            ' order SelectTable returned it, without the name sort used on the other paths.
            If Resultquery.Count > 0 Then
                cb.DataSource = ListSupplier
            Else
                ' A supplier missing from the filtered rows, because it is suspended or outside
                ' the role, is fetched by SupplierNo and appended, and the whole list is then
                ' sorted by name. Example: the role allows A and C and the edited record
                ' references suspended B, so the combo shows A, B, C.
                ListSupplier.Add(SQL.SelectObject(Of Supplier)(DbColumns.SupplierNo, SupplierNo))
                cb.DataSource = ListSupplier.OrderBy(Function(p) p.SupplierName).ToList
            End If
        Else

            cb.DataSource = SQL.SelectTable(Of Supplier)(DbColumns.IsSuspended & "=0 " & WhereSupplier).OrderBy(Function(p) p.SupplierName).ToList

        End If

    End Sub

    ''' <summary>
    ''' This is the in-memory counterpart of the overload above: the same suspension and role
    ''' filters run as LINQ over the Supplier list instead of in SQL.
    ''' </summary>
    Public Shared Sub BindSupplierToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Supplier As List(Of Supplier), Optional SuppliersNo As String = "")
        cb.ValueMember = DbColumns.SupplierNo
        cb.DisplayMember = DbColumns.SupplierName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.SupplierID & "|" & DbColumns.SupplierName

        If SuppliersNo <> "" Then

            Dim ListSupplier As List(Of Supplier) = Nothing

            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                ' FilterByDetails keeps suppliers whose SupplierNo appears in
                ' SQL.LoginRoleSupplier, and FilterByCategory keeps those whose SupplierTypeNo
                ' appears in SQL.LoginRoleSupplierType. Both also require IsSuspended = 0, and
                ' with no filter method that test is the only one.
                ListSupplier = (From p In Supplier Where p.IsSuspended = 0 AndAlso (From r As RoleSupplier In SQL.LoginRoleSupplier Select r.SupplierNo).Contains(p.SupplierNo) Select p).ToList
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                ListSupplier = (From p In Supplier Where p.IsSuspended = 0 AndAlso (From r As RoleSupplierType In SQL.LoginRoleSupplierType Select r.SupplierTypeNo).Contains(p.SupplierTypeNo) Select p).ToList
            Else 'tanpa pembatasan 
                ListSupplier = (From p In Supplier Where p.IsSuspended = 0 Select p).ToList
            End If

            Dim Resultquery = From p In ListSupplier Where p.SupplierNo = SuppliersNo Select p
            ' When the supplier is found, the filtered list keeps the order of the list passed in.
            If Resultquery.Count > 0 Then
                cb.DataSource = ListSupplier
            Else
                ' Unlike the database overload, the missing supplier is taken from the unfiltered
                ' list passed in rather than fetched with SelectObject; the result is then sorted
                ' by name.
                ListSupplier.Add((From p In Supplier Where p.SupplierNo = SuppliersNo Select p).FirstOrDefault)
                cb.DataSource = ListSupplier.OrderBy(Function(p) p.SupplierName).ToList
            End If
        Else
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                ' Each filter builds a new list and assigns it only to the ByVal parameter, so the
                ' caller's own list object is left as it was.
                Supplier = (From p In Supplier Where p.IsSuspended = 0 AndAlso (From r As RoleSupplier In SQL.LoginRoleSupplier Select r.SupplierNo).Contains(p.SupplierNo) Select p).ToList
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Supplier = (From p In Supplier Where p.IsSuspended = 0 AndAlso (From r As RoleSupplierType In SQL.LoginRoleSupplierType Select r.SupplierTypeNo).Contains(p.SupplierTypeNo) Select p).ToList
            Else
                Supplier = (From p In Supplier Where p.IsSuspended = 0 Select p).ToList
            End If
            ' This path always sorts by SupplierName, whereas the SuppliersNo path keeps the
            ' source order when the supplier was found.
            cb.DataSource = Supplier.OrderBy(Function(p) p.SupplierName).ToList
        End If


    End Sub
    ''' <summary>
    ''' Only FilterByCategory narrows supplier types; FilterByDetails and the unrestricted role both
    ''' show every type.
    ''' </summary>
    Public Shared Sub BindSupplierTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional SupplierList As List(Of SupplierType) = Nothing)
        cb.ValueMember = DbColumns.SupplierTypeNo
        cb.DisplayMember = DbColumns.SupplierTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.SupplierTypeName

        If SupplierList Is Nothing Then
            Dim WhereSupplierType As String = ""
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                ' SQL.SupplierTypeIn is used here as the whole WHERE, without the " AND " prefix
                ' used in BindSupplierToComboBox. For other filter methods an empty string is
                ' passed.
                WhereSupplierType = SQL.SupplierTypeIn
            End If
            cb.DataSource = SQL.SelectTable(Of SupplierType)(WhereSupplierType)

        Else
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                ' A type is kept when its SupplierTypeNo appears among the SupplierTypeNo values
                ' of SQL.LoginRoleSupplierType.
                cb.DataSource = (From p In SupplierList Where (From q As RoleSupplierType In SQL.LoginRoleSupplierType Select q.SupplierTypeNo).Contains(p.SupplierTypeNo) Select p).ToList
            Else
                cb.DataSource = SupplierList
            End If

        End If


    End Sub

    ''' <summary>
    ''' Sales records are shown and searched by SalesID, and the selected value is SalesNo.
    ''' </summary>
    Public Shared Sub BindSalesToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.SalesNo
        cb.DisplayMember = DbColumns.SalesID
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.SalesID
        cb.DataSource = SQL.SelectTable(Of Sales)()
    End Sub

    Public Shared Sub BindShippingTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.ShippingTypeNo
        cb.DisplayMember = DbColumns.ShippingTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ShippingTypeName
        cb.DataSource = SQL.SelectTable(Of ShippingType)()
    End Sub

    ''' <summary>
    ''' The caller's shipping type list is bound unchanged, with the same single full-width column
    ''' as the table-reading overload.
    ''' </summary>
    Public Shared Sub BindShippingTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ShippingType As List(Of ShippingType))
        cb.ValueMember = DbColumns.ShippingTypeNo
        cb.DisplayMember = DbColumns.ShippingTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ShippingTypeName
        cb.DataSource = ShippingType
    End Sub


    Public Shared Sub BindShipmentToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.ShipmentNo
        cb.DisplayMember = DbColumns.ShipmentName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ShipmentName
        cb.DataSource = SQL.SelectTable(Of Shipment)()
    End Sub

    Public Shared Sub BindShipmentToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Shipment As List(Of Shipment))
        cb.ValueMember = DbColumns.ShipmentNo
        cb.DisplayMember = DbColumns.ShipmentName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ShipmentName
        cb.DataSource = Shipment
    End Sub

    ''' <summary>
    ''' The value is UpdatePOSTypeNo and the display is UpdatePOSTypeName; the list overload below
    ''' binds an existing list with the same columns.
    ''' </summary>
    Public Shared Sub BindUpdatePOStypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.UpdatePOSTypeNo
        cb.DisplayMember = DbColumns.UpdatePOSTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.UpdatePOSTypeName
        cb.DataSource = SQL.SelectTable(Of UpdatePOSType)()
    End Sub

    Public Shared Sub BindUpdatePOStypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ListUpdatePOSType As List(Of UpdatePOSType))
        cb.ValueMember = DbColumns.UpdatePOSTypeNo
        cb.DisplayMember = DbColumns.UpdatePOSTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.UpdatePOSTypeName
        cb.DataSource = ListUpdatePOSType
    End Sub

    ''' <summary>
    ''' Every Product row is bound with no suspension or role filter, shown by name in one
    ''' full-width column.
    ''' </summary>
    Public Shared Sub BindProductPrizeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.ProductNo
        cb.DisplayMember = DbColumns.ProductName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ProductName
        cb.DataSource = SQL.SelectTable(Of Product)()
    End Sub

    ''' <summary>
    ''' The combo's DataSource must already be a List(Of Product), as the product binders set it;
    ''' any other source type makes CType throw. If Obj's ProductNo is missing from that list, the
    ''' combo is reloaded from the database.
    ''' </summary>
    Public Shared Sub RebindingProductComboBox(Obj As Product, cb As IxroRel.Control.MultiColumnComboBox)
        Dim ModDB As List(Of Product) = CType(cb.DataSource, List(Of Product))
        Dim Resultquery = From p In ModDB Where p.ProductNo = Obj.ProductNo Select p
        ' The reload uses the query overload with no ProductNo, so it returns unsuspended products
        ' with no children and ActiveDays set, sorted by name, and passes through the role filter
        ' from SQL.ProductInQuery.
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindProductToComboBox(cb, "", False, DbColumns.ActiveDays & " is not null")
        End If
    End Sub

    ''' <summary>
    ''' The DataSource must already hold a List(Of VoucherType). A voucher type missing from it
    ''' causes the whole VoucherType table to be read again.
    ''' </summary>
    Public Shared Sub RebindingVoucherTypeComboBox(Obj As VoucherType, cb As IxroRel.Control.MultiColumnComboBox)
        Dim ModDB As List(Of VoucherType) = CType(cb.DataSource, List(Of VoucherType))
        Dim Resultquery = From p In ModDB Where p.VoucherTypeNo = Obj.VoucherTypeNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindVoucherTypeToComboBox(cb)
        End If
    End Sub

    ''' <summary>
    ''' The WHERE is built from up to four parts joined with AND: IsSuspended=0 with TotalChild=0,
    ''' the role restriction from SQL.ProductInQuery, the BOM part-type filter, and the caller's
    ''' wherequery.
    ''' </summary>
    Public Shared Sub BindProductToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional ProductNo As String = "", Optional IsFromBom As Boolean = False, Optional wherequery As String = "")
        cb.ValueMember = DbColumns.ProductNo
        cb.DisplayMember = DbColumns.ProductName
        cb.ColumnWidth = "300|100"
        ' Product combos show the name, then the unit, and the widths "300|100" follow the same
        ' order.
        cb.BindingColumn = DbColumns.ProductName & "|" & DbColumns.Unit
        Dim whereproduct As String = ""
        ' SQL.ProductInQuery receives an empty string and returns the role restriction. An empty
        ' result adds nothing; otherwise "AND" is put in front so the text can follow
        ' "TotalChild=0 ".
        whereproduct = SQL.ProductInQuery(whereproduct)
        If whereproduct <> "" Then
            whereproduct = "AND" & whereproduct
        End If
        If IsFromBom Then
            ' With IsFromBom, both column names are qualified with the product table. Rows are
            ' limited to the two inventory part types, written as Byte values inside IN (...), and
            ' to a ProductTypeNo equal to the Inventory product type.
            whereproduct = whereproduct & " AND " & DbTable.Product & "." & DbColumns.InventoryPartTypeNo & " IN (" & CType(EnumInvenoryPartType.FinishedGoodsMaterial, Byte).ToString & "," & CType(EnumInvenoryPartType.WIPMaterial, Byte).ToString & ") AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & " = " & CType(EnumProductType.Inventory, Byte)
        End If
        If Not wherequery = "" Then
            ' wherequery is appended as raw SQL after " and ". For example,
            ' RebindingProductComboBox adds "ActiveDays is not null" here.
            whereproduct = whereproduct & " and " & wherequery
        End If
        If ProductNo <> "" Then
            ' ProductNo only decides the order here. No row is appended for a product missing from
            ' the results, unlike in the customer and supplier binders.
            Dim ListProduct As List(Of Product) = SQL.SelectTable(Of Product)(DbColumns.IsSuspended & "=0 AND " & DbColumns.TotalChild & "=0 " & whereproduct)
            Dim Resultquery = From p In ListProduct Where p.ProductNo = ProductNo Select p
            ' When the product is found, the list keeps the order SelectTable returned; otherwise
            ' it is sorted by ProductName.
            If Resultquery.Count > 0 Then
                cb.DataSource = ListProduct
            Else
                cb.DataSource = ListProduct.OrderBy(Function(p) p.ProductName).ToList
            End If
        Else
            ' Without ProductNo the same WHERE is used and the result is always sorted by product
            ' name.
            cb.DataSource = SQL.SelectTable(Of Product)(DbColumns.IsSuspended & "=0 AND " & DbColumns.TotalChild & "=0 " & whereproduct).OrderBy(Function(p) p.ProductName).ToList
        End If
    End Sub

    ''' <summary>
    ''' This in-memory version drops suspended products and products with children, then lets the
    ''' login role narrow the rest by product number or by category.
    ''' </summary>
    Public Shared Sub BindProductToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ProductList As List(Of Product), Optional ProNo As String = "")

        cb.ValueMember = DbColumns.ProductNo
        cb.DisplayMember = DbColumns.ProductName
        cb.ColumnWidth = "300|100"
        cb.BindingColumn = DbColumns.ProductName & "|" & DbColumns.Unit
        If ProNo <> "" Then
            Dim ListProduct As List(Of Product) = Nothing

            If SQL.LoginRole.FilterProductMethodNo = EnumFilterMethods.FilterByDetails Then
                ' FilterByDetails keeps a product only when its ProductNo appears among the
                ' ProductNo values of SQL.LoginRoleProduct.
                ListProduct = (From p In ProductList Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 AndAlso (From r As RoleProduct In SQL.LoginRoleProduct Select r.ProductNo).Contains(p.ProductNo) Select p).ToList
            ElseIf SQL.LoginRole.FilterProductMethodNo = EnumFilterMethods.FilterByCategory Then
                ' FilterByCategory also drops products with no CategoryNo before they are matched
                ' against SQL.LoginRoleCategory.
                ListProduct = (From p In ProductList Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 AndAlso Not p.CategoryNo Is Nothing AndAlso (From r As RoleCategory In SQL.LoginRoleCategory Select r.CategoryNo).Contains(p.CategoryNo) Select p).ToList
            Else 'tanpa pembatasan 
                ListProduct = (From p In ProductList Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 Select p).ToList
            End If

            Dim Resultquery = From p In ListProduct Where p.ProductNo = ProNo Select p
            ' When ProNo is found the list keeps ProductList's order; when it is not, the list is
            ' sorted by name.
            If Resultquery.Count > 0 Then
                cb.DataSource = ListProduct
            Else
                cb.DataSource = ListProduct.OrderBy(Function(p) p.ProductName).ToList
            End If
        Else
            ' Without ProNo only the suspension and TotalChild checks narrow the list, and the
            ' query itself orders it by name.
            cb.DataSource = (From p In ProductList Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 Order By p.ProductName Select p).ToList
        End If

    End Sub

    ''' <summary>
    ''' Filters run in a fixed order: suspension and TotalChild first, then the BOM part types when
    ''' IsFromBom is set, then the login role. Each step builds a new list from the one before.
    ''' </summary>
    Public Shared Sub BindProductToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ProductData As List(Of Product), Optional FilterProductNo As String = "", Optional IsFromBom As Boolean = False)
        cb.ValueMember = DbColumns.ProductNo
        cb.DisplayMember = DbColumns.ProductName
        cb.ColumnWidth = "300|100"
        cb.BindingColumn = DbColumns.ProductName & "|" & DbColumns.Unit

        Dim whereproduct As String = ""
        'Filtered Product users

        Dim Productlist = (From p In ProductData Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 Select p).ToList

        Dim FilterProduk = SQL.LoginRole.FilterProductMethodNo
        If IsFromBom Then
            Dim InventoryPartTypeList As New List(Of Byte)
            InventoryPartTypeList.Add(EnumInvenoryPartType.FinishedGoodsMaterial)
            InventoryPartTypeList.Add(EnumInvenoryPartType.WIPMaterial)
            ' InventoryPartTypeNo is checked against Nothing before Contains, so products without
            ' a part type drop out of BOM lists. Only products whose part type is
            ' FinishedGoodsMaterial or WIPMaterial, and whose ProductTypeNo is Inventory, remain.
            Productlist = (From p In Productlist Where Not p.InventoryPartTypeNo Is Nothing AndAlso (From d As Byte In InventoryPartTypeList Select d).Contains(p.InventoryPartTypeNo) AndAlso p.ProductTypeNo = EnumProductType.Inventory Select p).ToList
        End If

        If FilterProduk = EnumFilterMethods.FilterByDetails Then
            'Filter produk yang bisa di lihat oleh user
            Productlist = (From p In Productlist Where (From r As RoleProduct In SQL.LoginRoleProduct Select r.ProductNo).Contains(p.ProductNo) Select p).ToList

        ElseIf FilterProduk = EnumFilterMethods.FilterByCategory Then
            'Berdasarkan Category

            Productlist = (From p In Productlist Where Not p.CategoryNo Is Nothing AndAlso (From r As RoleCategory In SQL.LoginRoleCategory Select r.CategoryNo).Contains(p.CategoryNo) Select p).ToList
        End If

        If Not FilterProductNo = "" Then
            Dim resultProduk = (From p In Productlist Where p.ProductNo = FilterProductNo Select p)
            ' When FilterProductNo is found, the list keeps ProductData's order; when it is not,
            ' the list is sorted by name. With no FilterProductNo, the filtered list is bound in
            ' ProductData's order.
            If resultProduk.Count > 0 Then
                cb.DataSource = Productlist
            Else
                cb.DataSource = Productlist.OrderBy(Function(p) p.ProductName).ToList
            End If
        Else
            cb.DataSource = Productlist
        End If

    End Sub

    ''' <summary>
    ''' Type is concatenated as a number into " AND ProductTypeNo = n". That clause goes through
    ''' SQL.ProductInQuery, the result is appended after IsSuspended=0, and the rows are sorted by
    ''' name.
    ''' </summary>
    Public Shared Sub BindParentProductToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Type As Integer)
        cb.ValueMember = DbColumns.ProductNo
        cb.DisplayMember = DbColumns.ProductName
        cb.ColumnWidth = "300|100"
        cb.BindingColumn = DbColumns.ProductName & "|" & DbColumns.Unit
        Dim whereproduct As String = ""
        whereproduct = " AND " & DbColumns.ProductTypeNo & " = " & Type
        whereproduct = SQL.ProductInQuery(whereproduct)
        cb.DataSource = SQL.SelectTable(Of Product)(DbColumns.IsSuspended & "=0 " & whereproduct).OrderBy(Function(p) p.ProductName).ToList
    End Sub

    ''' <summary>
    ''' Each role branch applies the same three checks (not suspended, no children, ProductTypeNo =
    ''' Type) and adds the role's product or category match; rows keep productlist's order.
    ''' </summary>
    Public Shared Sub BindParentProductToComboBox(cb As IxroRel.Control.MultiColumnComboBox, productlist As List(Of Product), Type As Integer)
        cb.ValueMember = DbColumns.ProductNo
        cb.DisplayMember = DbColumns.ProductName
        cb.ColumnWidth = "300|100"
        cb.BindingColumn = DbColumns.ProductName & "|" & DbColumns.Unit

        If SQL.LoginRole.FilterProductMethodNo = EnumFilterMethods.FilterByDetails Then
            cb.DataSource = (From p In productlist Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 AndAlso p.ProductTypeNo = Type AndAlso (From r As RoleProduct In SQL.LoginRoleProduct Select r.ProductNo).Contains(p.ProductNo) Select p).ToList
        ElseIf SQL.LoginRole.FilterProductMethodNo = EnumFilterMethods.FilterByCategory Then
            cb.DataSource = (From p In productlist Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 AndAlso p.ProductTypeNo = Type AndAlso Not p.CategoryNo Is Nothing AndAlso (From r As RoleCategory In SQL.LoginRoleCategory Select r.CategoryNo).Contains(p.CategoryNo) Select p).ToList
        Else
            cb.DataSource = (From p In productlist Where p.IsSuspended = 0 AndAlso p.TotalChild = 0 AndAlso p.ProductTypeNo = Type Select p).ToList
        End If
    End Sub

    ''' <summary>
    ''' Every PaymentMethod row is bound, including suspended ones; BindPaymentMethodComboBox
    ''' applies the IsSuspend filter.
    ''' </summary>
    Public Shared Sub BindMethodePaymentToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.PaymentMethodNo
        cb.DisplayMember = DbColumns.PaymentMethodName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.PaymentMethodName
        cb.DataSource = SQL.SelectTable(Of PaymentMethod)()
    End Sub

    ''' <summary>
    ''' Sales statuses are shown by name in one full-width column; the list overload below binds a
    ''' caller's list with the same setup.
    ''' </summary>
    Public Shared Sub BindPOSSalesStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.POSSalesStatusNo
        cb.DisplayMember = DbColumns.POSSalesStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.POSSalesStatusName
        cb.DataSource = SQL.SelectTable(Of POSSalesStatus)()
    End Sub

    Public Shared Sub BindPOSSalesStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ListPossalesStatus As List(Of POSSalesStatus))
        cb.ValueMember = DbColumns.POSSalesStatusNo
        cb.DisplayMember = DbColumns.POSSalesStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.POSSalesStatusName
        cb.DataSource = ListPossalesStatus
    End Sub

    ''' <summary>
    ''' This follows the same pattern as BindSupplierToComboBox, but for customers, with
    ''' SQL.CustomerIn or SQL.CustomerTypeIn as the role clause appended after IsSuspended=0.
    ''' </summary>
    Public Shared Sub BindCustomerToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional CustomerNo As String = "")
        cb.ValueMember = DbColumns.CustomerNo
        cb.DisplayMember = DbColumns.CustomerName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.CustomerID & "|" & DbColumns.CustomerName
        Dim WhereCustomer As String = ""
        If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
            WhereCustomer = " AND " & SQL.CustomerIn
        ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            WhereCustomer = " AND " & SQL.CustomerTypeIn
        End If
        If CustomerNo <> "" Then
            Dim ListCustomer As List(Of Customer) = SQL.SelectTable(Of Customer)(DbColumns.IsSuspended & "=0 " & WhereCustomer)
            Dim Resultquery = From p In ListCustomer Where p.CustomerNo = CustomerNo Select p
            ' When the customer is already among the filtered rows, the list keeps the order
            ' SelectTable returned.
            If Resultquery.Count > 0 Then
                cb.DataSource = ListCustomer
            Else
                ' A customer outside the filtered rows is read by CustomerNo with SelectObject and
                ' appended, then the list is sorted by CustomerName, so the customer of an
                ' existing record stays selectable.
                ListCustomer.Add(SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerNo))
                cb.DataSource = ListCustomer.OrderBy(Function(p) p.CustomerName).ToList
            End If
        Else

            cb.DataSource = SQL.SelectTable(Of Customer)(DbColumns.IsSuspended & "=0 " & WhereCustomer).OrderBy(Function(p) p.CustomerName).ToList

        End If

    End Sub

    ''' <summary>
    ''' Role filtering runs over CustomerList in memory, matching either the customer numbers in
    ''' SQL.LoginRoleCustomer or the type numbers in SQL.LoginRoleCustomerType, and always requires
    ''' IsSuspended = 0.
    ''' </summary>
    Public Shared Sub BindCustomerToComboBox(cb As IxroRel.Control.MultiColumnComboBox, CustomerList As List(Of Customer), Optional CustNo As String = "")
        cb.ValueMember = DbColumns.CustomerNo
        cb.DisplayMember = DbColumns.CustomerName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.CustomerID & "|" & DbColumns.CustomerName

        If CustNo <> "" Then
            Dim ListCustomer As List(Of Customer) = Nothing

            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                ListCustomer = (From p In CustomerList Where p.IsSuspended = 0 AndAlso (From r As RoleCustomer In SQL.LoginRoleCustomer Select r.CustomerNo).Contains(p.CustomerNo) Select p).ToList
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                ListCustomer = (From p In CustomerList Where p.IsSuspended = 0 AndAlso (From r As RoleCustomerType In SQL.LoginRoleCustomerType Select r.CustomerTypeNo).Contains(p.CustomerTypeNo) Select p).ToList
            Else 'tanpa pembatasan 
                ListCustomer = (From p In CustomerList Where p.IsSuspended = 0 Select p).ToList
            End If

            Dim Resultquery = From p In ListCustomer Where p.CustomerNo = CustNo Select p
            If Resultquery.Count > 0 Then
                cb.DataSource = ListCustomer
            Else
                ' Unlike the supplier list overload, the missing customer is fetched from the
                ' database with SelectObject rather than taken from CustomerList.
                ListCustomer.Add(SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, CustNo))
                cb.DataSource = ListCustomer.OrderBy(Function(p) p.CustomerName).ToList
            End If
        Else
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                CustomerList = (From p In CustomerList Where p.IsSuspended = 0 AndAlso (From r As RoleCustomer In SQL.LoginRoleCustomer Select r.CustomerNo).Contains(p.CustomerNo) Select p).ToList
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                CustomerList = (From p In CustomerList Where p.IsSuspended = 0 AndAlso (From r As RoleCustomerType In SQL.LoginRoleCustomerType Select r.CustomerTypeNo).Contains(p.CustomerTypeNo) Select p).ToList
            Else
                CustomerList = (From p In CustomerList Where p.IsSuspended = 0 Select p).ToList
            End If

            ' Without CustNo the filtered list is always sorted by CustomerName.
            cb.DataSource = CustomerList.OrderBy(Function(p) p.CustomerName).ToList
        End If


    End Sub

    ''' <summary>
    ''' A DataGridViewComboBoxColumn has no ColumnWidth or BindingColumn, so only value, display and
    ''' source are set, with the rows sorted into a new list by document type name.
    ''' </summary>
    Public Shared Sub BindTipeDokumenPajakMasuk(cb As DataGridViewComboBoxColumn, TipeDokumenList As List(Of EFakturPajakMasukDocumentType))
        cb.ValueMember = DbColumns.EFakturPajakMasukDocumentTypeNo
        cb.DisplayMember = DbColumns.EFakturPajakMasukDocumentTypeName
        TipeDokumenList = (From p In TipeDokumenList Select p).ToList
        cb.DataSource = TipeDokumenList.OrderBy(Function(p) p.EFakturPajakMasukDocumentTypeName).ToList
    End Sub

    ''' <summary>
    ''' This is the outgoing counterpart of the incoming document binder, with the same sort by type
    ''' name.
    ''' </summary>
    Public Shared Sub BindTipeDokumenPajakKeluar(cb As DataGridViewComboBoxColumn, TipeDokumenList As List(Of EFakturPajakKeluarDocumentType))
        cb.ValueMember = DbColumns.EFakturPajakKeluarDocumentTypeNo
        cb.DisplayMember = DbColumns.EFakturPajakKeluarDocumentTypeName
        TipeDokumenList = (From p In TipeDokumenList Select p).ToList
        cb.DataSource = TipeDokumenList.OrderBy(Function(p) p.EFakturPajakKeluarDocumentTypeName).ToList
    End Sub

    ''' <summary>
    ''' WhereTechnician stays empty, so the query is just "IsSuspended=0 " and the result is sorted
    ''' by TechnicianName.
    ''' </summary>
    Public Shared Sub BindTechnicianToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TechnicianNo
        cb.DisplayMember = DbColumns.TechnicianName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.TechnicianID & "|" & DbColumns.TechnicianName
        Dim WhereTechnician As String = ""
        cb.DataSource = SQL.SelectTable(Of Technician)(DbColumns.IsSuspended & "=0 " & WhereTechnician).OrderBy(Function(p) p.TechnicianName).ToList

    End Sub

    ''' <summary>
    ''' An empty or Nothing SalesmanNo lists every unsuspended prospective customer. Otherwise only
    ''' rows with that SalesmanNo are listed, with any single quotes doubled inside the quoted
    ''' value.
    ''' </summary>
    Public Shared Sub BindProspectiveCustomerToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional SalesmanNo As String = "")

        cb.ValueMember = DbColumns.ProspectiveCustomerNo
        cb.DisplayMember = DbColumns.ProspectiveCustomerName
        ' The width is the character count of the column-name constant, turned into a string; it
        ' does not measure the data or the control.
        cb.ColumnWidth = CStr(DbColumns.ProspectiveCustomerName.Length)
        cb.BindingColumn = DbColumns.ProspectiveCustomerName
        Dim WhereSalesman As String = ""
        If Not SalesmanNo Is Nothing AndAlso SalesmanNo.Trim <> "" Then
            WhereSalesman = " AND " & DbColumns.SalesmanNo & " ='" & Replace(SalesmanNo, "'", "''") & "'"
        End If
        cb.DataSource = SQL.SelectTable(Of ProspectiveCustomer)(DbColumns.IsSuspended & "=0 " & WhereSalesman)

    End Sub

    ''' <summary>
    ''' The value is ResponseStateNo, while display and search use ReasonStateName; the width is
    ''' again the length of the column-name constant.
    ''' </summary>
    Public Shared Sub BindResponStateToComboBox(cb As IxroRel.Control.MultiColumnComboBox)

        cb.ValueMember = DbColumns.ResponseStateNo
        cb.DisplayMember = DbColumns.ReasonStateName
        cb.ColumnWidth = DbColumns.ReasonStateName.Length.ToString
        cb.BindingColumn = DbColumns.ReasonStateName
        cb.DataSource = SQL.SelectTable(Of ResponseState)()

    End Sub
    ''' <summary>
    ''' Follow-up options are shown by name, with the length of the column-name constant as the
    ''' width.
    ''' </summary>
    Public Shared Sub BindFollowUpToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FollowUpByNo
        cb.DisplayMember = DbColumns.FollowUpByName
        cb.ColumnWidth = DbColumns.FollowUpByName.Length.ToString
        cb.BindingColumn = DbColumns.FollowUpByName
        cb.DataSource = SQL.SelectTable(Of FollowUpBy)()
    End Sub

    ''' <summary>
    ''' Reject reasons are bound in full from the table, with the same name-length width rule.
    ''' </summary>
    Public Shared Sub BindRejectReasonNoToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.RejectReasonNo
        cb.DisplayMember = DbColumns.RejectReasonName
        cb.ColumnWidth = DbColumns.RejectReasonName.Length.ToString
        cb.BindingColumn = DbColumns.RejectReasonName
        cb.DataSource = SQL.SelectTable(Of RejectReason)()
    End Sub

    ''' <summary>
    ''' Point types show the number and then the name, in widths "100|500", and the value is the
    ''' number.
    ''' </summary>
    Public Shared Sub BindPointTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)

        cb.ValueMember = DbColumns.TransactionPointTypeNo
        cb.DisplayMember = DbColumns.TransactionPointTypeName
        cb.ColumnWidth = "100|500"
        cb.BindingColumn = DbColumns.TransactionPointTypeNo & "|" & DbColumns.TransactionPointTypeName
        cb.DataSource = SQL.SelectTable(Of TransactionPointType)()

    End Sub

    ''' <summary>
    ''' Leaving RegionList as Nothing reads every Region row; a passed list is bound unchanged.
    ''' </summary>
    Public Shared Sub BindRegionToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional RegionList As List(Of Region) = Nothing)
        cb.ValueMember = DbColumns.RegionNo
        cb.DisplayMember = DbColumns.RegionName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.RegionName
        If RegionList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Region)()
        Else
            cb.DataSource = RegionList
        End If
    End Sub

    ''' <summary>
    ''' Collectors are shown by ID and then name, in widths "100|300"; RebindingCollector reloads
    ''' through this overload.
    ''' </summary>
    Public Shared Sub BindCollectorToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.CollectorNo
        cb.DisplayMember = DbColumns.CollectorName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.CollectorID & "|" & DbColumns.CollectorName

        cb.DataSource = SQL.SelectTable(Of Collector)()
    End Sub

    Public Shared Sub BindCollectorToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Collector As List(Of Collector))
        cb.ValueMember = DbColumns.CollectorNo
        cb.DisplayMember = DbColumns.CollectorName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.CollectorID & "|" & DbColumns.CollectorName

        cb.DataSource = Collector
    End Sub

    ''' <summary>
    ''' Without a list, roles are read with SQL.FilterAllowedRoleIN as the WHERE, so only the roles
    ''' it admits are offered. A passed RoleList is bound as it is, with no such filter.
    ''' </summary>
    Public Shared Sub BindRoleToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional RoleList As List(Of Role) = Nothing)
        cb.ValueMember = DbColumns.RoleNo
        cb.DisplayMember = DbColumns.RoleName
        cb.ColumnWidth = "500"
        cb.BindingColumn = DbColumns.RoleName
        If RoleList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Role)(SQL.FilterAllowedRoleIN)
        Else
            cb.DataSource = RoleList
        End If

    End Sub

    ''' <summary>
    ''' This uses one fixed column 500 wide instead of the control width; Nothing loads the whole
    ''' LoginType table.
    ''' </summary>
    Public Shared Sub BindLoginTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional LoginTypeList As List(Of LoginType) = Nothing)
        cb.ValueMember = DbColumns.LoginTypeNo
        cb.DisplayMember = DbColumns.LoginTypeName
        cb.ColumnWidth = "500"
        cb.BindingColumn = DbColumns.LoginTypeName
        If LoginTypeList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of LoginType)()
        Else
            cb.DataSource = LoginTypeList
        End If

    End Sub

    ''' <summary>
    ''' This has the same layout as the login type binder: one fixed 500-wide column, and Nothing
    ''' loads every UserSource.
    ''' </summary>
    Public Shared Sub BindUserSourceToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional UserSourceList As List(Of UserSource) = Nothing)
        cb.ValueMember = DbColumns.UserSourceNo
        cb.DisplayMember = DbColumns.UserSourceName
        cb.ColumnWidth = "500"
        cb.BindingColumn = DbColumns.UserSourceName
        If UserSourceList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of UserSource)()
        Else
            cb.DataSource = UserSourceList
        End If

    End Sub

    ''' <summary>
    ''' News source types use one fixed 500-wide column; Nothing loads every row.
    ''' </summary>
    Public Shared Sub BindNewsSourceToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional NewsSourceType As List(Of NewsSourceType) = Nothing)
        cb.ValueMember = DbColumns.NewsSourceTypeNo
        cb.DisplayMember = DbColumns.NewsSourceTypeName
        cb.ColumnWidth = "500"
        cb.BindingColumn = DbColumns.NewsSourceTypeName

        If NewsSourceType Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of NewsSourceType)()
        Else
            cb.DataSource = NewsSourceType
        End If

    End Sub

    Public Shared Sub BindProductionDepartmentToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.ProductionDepartmentNo
        cb.DisplayMember = DbColumns.ProductionDepartmentName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ProductionDepartmentName
        cb.DataSource = SQL.SelectTable(Of ProductionDepartment)()
    End Sub

    Public Shared Sub BindProductionDepartmentToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ProductionDeparmentList As List(Of ProductionDepartment))
        cb.ValueMember = DbColumns.ProductionDepartmentNo
        cb.DisplayMember = DbColumns.ProductionDepartmentName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ProductionDepartmentName
        cb.DataSource = ProductionDeparmentList
    End Sub

    ''' <summary>
    ''' Only FilterByCategory narrows customer types, whether they are read from the database with
    ''' SQL.CustomerTypeIn as the WHERE or filtered in memory by SQL.LoginRoleCustomerType.
    ''' </summary>
    Public Shared Sub BindCustomerTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional CustomerType As List(Of CustomerType) = Nothing)
        cb.ValueMember = DbColumns.CustomerTypeNo
        cb.DisplayMember = DbColumns.CustomerTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.CustomerTypeName

        If CustomerType Is Nothing Then
            Dim WhereCustomerType As String = ""
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereCustomerType = SQL.CustomerTypeIn
            End If
            cb.DataSource = SQL.SelectTable(Of CustomerType)(WhereCustomerType)
        Else
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                cb.DataSource = (From p In CustomerType Where (From q As RoleCustomerType In SQL.LoginRoleCustomerType Select q.CustomerTypeNo).Contains(p.CustomerTypeNo) Select p).ToList
            Else
                cb.DataSource = CustomerType
            End If
        End If


    End Sub

    Public Shared Sub BindAccountTypeSPTTahunan1771iToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        'this place is a project of additional account type Semua
        Dim ListType As List(Of AccountType) = SQL.SelectTable(Of AccountType)()
        ' After the stored account types, an extra row labelled "<semua>" is appended last. Its
        ' AccountTypeNameEN is set to "-1" and its AccountTypeNo keeps the type's default value.
        ListType.Add(New AccountType With {.AccountTypeNameIDN = "<semua>", .AccountTypeNameEN = "-1"})
        cb.ValueMember = DbColumns.AccountTypeNo
        cb.DisplayMember = DbColumns.AccountTypeNameIDN
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.AccountTypeNameIDN
        cb.DataSource = ListType

    End Sub
    Public Shared Sub BindAccountTypeSPTTahunan1771iiToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        ' Only account types whose IDN name is one of the three quoted names are read.
        Dim ListType As List(Of AccountType) = SQL.SelectTable(Of AccountType)(DbColumns.AccountTypeNameIDN + " IN ('HPP','Beban','Beban Lain lain')")

        ' A row with AccountTypeNo 0, labelled with all three names, is appended last without
        ' sorting, so choosing it gives a value of 0.
        ListType.Add(New AccountType With {.AccountTypeNameIDN = "HPP, Beban dan Beban Lain lain", .AccountTypeNo = 0})
        cb.ValueMember = DbColumns.AccountTypeNo
        cb.DisplayMember = DbColumns.AccountTypeNameIDN
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.AccountTypeNameIDN
        cb.DataSource = ListType
    End Sub
    ''' <summary>
    ''' Account types are displayed by their IDN name; the value is AccountTypeNo.
    ''' </summary>
    Public Shared Sub BindAccountTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.AccountTypeNo
        cb.DisplayMember = DbColumns.AccountTypeNameIDN
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.AccountTypeNameIDN
        cb.DataSource = SQL.SelectTable(Of AccountType)()
    End Sub

    ''' <summary>
    ''' When IsAll is True, every payment method with IsSuspend = 0 is bound. When it is False, the
    ''' method whose number equals EnumPaymentMethod.Cash is also removed, written into the WHERE
    ''' through CInt(...).ToString.
    ''' </summary>
    Public Shared Sub BindPaymentMethodComboBox(cb As IxroRel.Control.MultiColumnComboBox, IsAll As Boolean) '(Lempar Parameter Boolean True)

        cb.ValueMember = DbColumns.PaymentMethodNo
        cb.DisplayMember = DbColumns.PaymentMethodName

        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.PaymentMethodName


        If IsAll = True Then
            'Payment = Cash
            'This case is a feature called selling cash
            'So they don't need Cash and Credit Transaction
            cb.DataSource = SQL.SelectTable(Of PaymentMethod)(DbColumns.IsSuspend & "=0")
        Else
            'This case is a feature called selling credit
            cb.DataSource = SQL.SelectTable(Of PaymentMethod)(DbColumns.IsSuspend & "=0 AND " & DbColumns.PaymentMethodNo & "<>" & CInt(EnumPaymentMethod.Cash).ToString)
        End If

    End Sub

    ''' <summary>
    ''' The same split is done in memory over ListPaymentMethod. The non-IsAll branch compares
    ''' PaymentMethodNo with the literal 1, and And evaluates both tests.
    ''' </summary>
    Public Shared Sub BindPaymentMethodComboBox(cb As IxroRel.Control.MultiColumnComboBox, IsAll As Boolean, ListPaymentMethod As List(Of PaymentMethod)) '(Lempar Parameter Boolean True)

        cb.ValueMember = DbColumns.PaymentMethodNo
        cb.DisplayMember = DbColumns.PaymentMethodName

        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.PaymentMethodName


        If IsAll = True Then
            'Payment = Cash
            'This case is a feature called selling cash
            'So they don't need Cash and Credit Transaction
            cb.DataSource = (From p In ListPaymentMethod Where p.IsSuspend = False Select p).ToList
        Else
            'This case is a feature called selling credit
            cb.DataSource = (From p In ListPaymentMethod Where p.IsSuspend = False And p.PaymentMethodNo <> 1 Select p).ToList
        End If

    End Sub

    ''' <summary>
    ''' Account combos show ID and then name, in widths "100|500". The rows come entirely from
    ''' SQL.ReplaceAccountInForBinding for the given Tipe.
    ''' </summary>
    Public Shared Sub BindAccountToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Tipe As Byte)
        cb.ValueMember = DbColumns.AccountNo
        cb.DisplayMember = DbColumns.AccountName
        cb.ColumnWidth = "100|500"
        cb.BindingColumn = DbColumns.AccountID & "|" & DbColumns.AccountName

        Dim whereaccount As String = ""

        cb.DataSource = SQL.ReplaceAccountInForBinding(Tipe)
    End Sub

    ''' <summary>
    ''' The caller's account list is bound as it is, with the same two columns as the other account
    ''' binders.
    ''' </summary>
    Public Shared Sub BindAccountToComboBox(cb As IxroRel.Control.MultiColumnComboBox, AccountList As List(Of Account))

        cb.ValueMember = DbColumns.AccountNo
        cb.DisplayMember = DbColumns.AccountName
        cb.ColumnWidth = "100|500"
        cb.BindingColumn = DbColumns.AccountID & "|" & DbColumns.AccountName

        cb.DataSource = AccountList

    End Sub

    ''' <summary>
    ''' Salesmen show ID and then name. Nothing loads every Salesman row, and
    ''' RebindingSalesmanComboBox uses that form.
    ''' </summary>
    Public Shared Sub BindSalesmanToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional SalesmanList As List(Of Salesman) = Nothing)
        cb.ValueMember = DbColumns.SalesmanNo
        cb.DisplayMember = DbColumns.SalesmanName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.SalesmanID & "|" & DbColumns.SalesmanName
        If SalesmanList Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Salesman)()
        Else
            cb.DataSource = SalesmanList
        End If

    End Sub

    ''' <summary>
    ''' Tax calculation types are bound from the table; the overload below binds a supplied list.
    ''' </summary>
    Public Shared Sub BindTaxCalcTypeNoComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TaxCalcTypeNo
        cb.DisplayMember = DbColumns.TaxCalcTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TaxCalcTypeName
        cb.DataSource = SQL.SelectTable(Of TaxCalcType)()
    End Sub

    Public Shared Sub BindTaxCalcTypeNoComboBox(cb As IxroRel.Control.MultiColumnComboBox, TaxCalcTypeList As List(Of TaxCalcType))
        cb.ValueMember = DbColumns.TaxCalcTypeNo
        cb.DisplayMember = DbColumns.TaxCalcTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TaxCalcTypeName
        cb.DataSource = TaxCalcTypeList
    End Sub

    Public Shared Sub BindSalesTeamToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.SalesTeamNo
        cb.DisplayMember = DbColumns.SalesTeamName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.SalesTeamName
        cb.DataSource = SQL.SelectTable(Of SalesTeam)()
    End Sub

    ''' <summary>
    ''' Tipe is checked against EnumAccountType values first. AllWithNoParent keeps accounts with
    ''' TotalChild = 0, and All binds the list unchanged. Any other value is taken as an
    ''' AccountTypeNo and keeps only childless accounts of that type.
    ''' </summary>
    Public Shared Sub BindAccountToComboBox(cb As IxroRel.Control.MultiColumnComboBox, AccountList As List(Of Account), Tipe As Byte)

        cb.ValueMember = DbColumns.AccountNo
        cb.DisplayMember = DbColumns.AccountName
        cb.ColumnWidth = "100|500"
        cb.BindingColumn = DbColumns.AccountID & "|" & DbColumns.AccountName
        If Tipe = EnumAccountType.AllWithNoParent Then
            cb.DataSource = (From p In AccountList Where p.TotalChild = 0 Select p).ToList
        ElseIf Tipe = EnumAccountType.All Then
            cb.DataSource = AccountList
        Else
            cb.DataSource = (From p In AccountList Where p.TotalChild = 0 AndAlso p.AccountTypeNo = Tipe Select p).ToList
        End If
    End Sub

    ''' <summary>
    ''' Cost centers are bound in full from the table, shown by name.
    ''' </summary>
    Public Shared Sub BindCostCenterToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.CostCenterNo
        cb.DisplayMember = DbColumns.CostCenterName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.CostCenterName
        cb.DataSource = SQL.SelectTable(Of CostCenter)()
    End Sub

    Public Shared Sub BindCashierToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
    End Sub

    Public Shared Sub BindCashierTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
    End Sub
    ''' <summary>
    ''' Tax combos show the tax code and then the name, while the selected value is TaxNo.
    ''' </summary>
    Public Shared Sub BindTaxToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TaxNo
        cb.DisplayMember = DbColumns.TaxName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.TaxCode & "|" & DbColumns.TaxName

        cb.DataSource = SQL.SelectTable(Of Tax)()
    End Sub

    Public Shared Sub BindTaxToComboBox(cb As IxroRel.Control.MultiColumnComboBox, Optional TaxList As List(Of Tax) = Nothing)
        cb.ValueMember = DbColumns.TaxNo
        cb.DisplayMember = DbColumns.TaxName
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.TaxCode & "|" & DbColumns.TaxName

        cb.DataSource = TaxList


    End Sub
    ''' <summary>
    ''' ServiceStatusNo 1 is excluded through "&lt;&gt;1", built from CInt(1).ToString.
    ''' </summary>
    Public Shared Sub BindServiceStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.ServiceStatusNo
        cb.DisplayMember = DbColumns.ServiceStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ServiceStatusName
        cb.DataSource = SQL.SelectTable(Of ServiceStatus)(DbColumns.ServiceStatusNo & "<>" & CInt(1).ToString)
    End Sub

    ''' <summary>
    ''' isBerjalan picks one of two fixed sets of six ServiceWorkOrderStatusNo values, and the two
    ''' sets share no number.
    ''' </summary>
    Public Shared Sub BindServiceWorkOrderStatusToComboBox(cb As IxroRel.Control.MultiColumnComboBox, isBerjalan As Boolean)
        cb.ValueMember = DbColumns.ServiceWorkOrderStatusNo
        cb.DisplayMember = DbColumns.ServiceWorkOrderStatusName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ServiceWorkOrderStatusName
        Dim arrWorkOrderStatus As Integer() = Nothing
        Dim statusStringJoin As String
        If isBerjalan Then
            arrWorkOrderStatus = (New Integer() {1, 12, 4, 11, 2, 3})
        Else
            arrWorkOrderStatus = (New Integer() {5, 6, 7, 8, 9, 10})
        End If
        ' Both branches assign an array, so this check passes and the IN query always runs. For
        ' example, an isBerjalan of True gives "... IN (1,12,4,11,2,3)".
        If Not arrWorkOrderStatus Is Nothing Then
            statusStringJoin = String.Join(",", arrWorkOrderStatus)
            cb.DataSource = SQL.SelectTable(Of ServiceWorkOrderStatus)(DbColumns.ServiceWorkOrderStatusNo & " IN (" & statusStringJoin & ")")
        End If
    End Sub

    ''' <summary>
    ''' A new entry (EditedObject is Nothing) sees only services with ServiceStatusNo 1. When
    ''' editing, the OR adds the service already recorded on EditedObject, so it stays in the list
    ''' whatever its status.
    ''' </summary>
    Public Shared Sub BindServiceToComboBox(cb As IxroRel.Control.MultiColumnComboBox, EditedObject As ServiceHistory)
        cb.ValueMember = DbColumns.ServiceNo
        cb.DisplayMember = DbColumns.ServiceID
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ServiceID
        If EditedObject Is Nothing Then
            cb.DataSource = SQL.SelectTable(Of Service)(DbColumns.ServiceStatusNo & "=" & 1)
        Else
            ' Single quotes in the recorded ServiceNo are doubled before the value is quoted.
            cb.DataSource = SQL.SelectTable(Of Service)(DbColumns.ServiceNo & "='" & Replace(EditedObject.ServiceNo, "'", "''") & "' OR " & DbColumns.ServiceStatusNo & "=" & 1)
        End If
    End Sub

    ''' <summary>
    ''' Every warehouse is bound, and RebindingWareHouseComboBox reloads through this overload.
    ''' </summary>
    Public Shared Sub BindWarehouseToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.WarehouseNo
        cb.DisplayMember = DbColumns.WarehouseName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.WarehouseName
        cb.DataSource = SQL.SelectTable(Of Warehouse)()
    End Sub

    Public Shared Sub BindWarehouseToComboBox(cb As IxroRel.Control.MultiColumnComboBox, WarehouseList As List(Of Warehouse))
        cb.ValueMember = DbColumns.WarehouseNo
        cb.DisplayMember = DbColumns.WarehouseName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.WarehouseName
        cb.DataSource = WarehouseList
    End Sub

    Public Shared Sub BindPurchaseToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.WarehouseNo
        cb.DisplayMember = DbColumns.WarehouseName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.WarehouseName
        cb.DataSource = SQL.SelectTable(Of Purchase)()
    End Sub

    ''' <summary>
    ''' categorylist is bound unchanged. RebindingCategoryComboBox supplies a list read with
    ''' TotalChild and "0".
    ''' </summary>
    Public Shared Sub BindCategoryToComboBox(cb As IxroRel.Control.MultiColumnComboBox, categorylist As List(Of Category))
        cb.ValueMember = DbColumns.CategoryNo
        cb.DisplayMember = DbColumns.CategoryName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.CategoryName
        cb.DataSource = categorylist
    End Sub

    ''' <summary>
    ''' Print types are taken from the passed list, shown by PrintPosTypeName.
    ''' </summary>
    Public Shared Sub BindPrintPosTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, categorylist As List(Of PrintPosType))
        cb.ValueMember = DbColumns.PrintPosTypeNo
        cb.DisplayMember = DbColumns.PrintPosTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.PrintPosTypeName
        cb.DataSource = categorylist
    End Sub
    ''' <summary>
    ''' Printers are taken from the passed list, with PrinterNo as the value.
    ''' </summary>
    Public Shared Sub BindPrinterToComboBox(cb As IxroRel.Control.MultiColumnComboBox, categorylist As List(Of Printer))
        cb.ValueMember = DbColumns.PrinterNo
        cb.DisplayMember = DbColumns.PrinterName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.PrinterName
        cb.DataSource = categorylist
    End Sub

    ''' <summary>
    ''' Fixed asset types are bound in full from the table.
    ''' </summary>
    Public Shared Sub BindFixedAssetTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FixedAssetTypeNo
        cb.DisplayMember = DbColumns.FixedAssetTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FixedAssetTypeName
        cb.DataSource = SQL.SelectTable(Of FixedAssetType)()
    End Sub

    ''' <summary>
    ''' Formula types are bound in full from the table.
    ''' </summary>
    Public Shared Sub BindFormulaTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.FormulaTypeNo
        cb.DisplayMember = DbColumns.FormulaTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.FormulaTypeName
        cb.DataSource = SQL.SelectTable(Of FormulaType)()
    End Sub

    ''' <summary>
    ''' Table types are bound in full from the table.
    ''' </summary>
    Public Shared Sub BindTableTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.TableTypeNo
        cb.DisplayMember = DbColumns.TableTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TableTypeName
        cb.DataSource = SQL.SelectTable(Of TableType)()

    End Sub
    Public Shared Sub BindTableToComboBox(cb As IxroRel.Control.MultiColumnComboBox, TableStatus As Byte, Optional EditTableNo As Integer = 0)
        cb.ValueMember = DbColumns.TableNo
        cb.DisplayMember = DbColumns.TableName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.TableName
        ' Integer.ToString never gives an empty or blank string, so this branch runs on every
        ' call. With the default EditTableNo of 0, the filter reads "(TableStatusNo=s or
        ' TableNo=0) AND TableTypeNo = 1".
        If Not EditTableNo.ToString.Trim = "" Then
            ' The parentheses keep the OR inside, so the TableTypeNo = 1 condition applies to both
            ' alternatives.
            cb.DataSource = SQL.SelectTable(Of Table)("(" & DbColumns.TableStatusNo & "=" & TableStatus & " or " & DbColumns.TableNo & "=" & EditTableNo & ") AND " & DbColumns.TableTypeNo & " = " & 1)

        Else
            cb.DataSource = SQL.SelectTable(Of Table)(DbColumns.TableStatusNo & "=" & TableStatus & " AND " & DbColumns.TableTypeNo & " = " & 1)
        End If
    End Sub
    ''' <summary>
    ''' This follows the table binder's pattern: the OR keeps the room being edited available even
    ''' when its status differs, and the Trim test passes for every Integer, so the OR form is
    ''' always used. There is no room type condition.
    ''' </summary>
    Public Shared Sub BindRoomToComboBox(cb As IxroRel.Control.MultiColumnComboBox, RoomStatus As Byte, Optional EditRoomNo As Integer = 0)
        cb.ValueMember = DbColumns.RoomNo
        cb.DisplayMember = DbColumns.RoomName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.RoomName
        If Not EditRoomNo.ToString.Trim = "" Then
            cb.DataSource = SQL.SelectTable(Of Room)(DbColumns.RoomStatusNo & "=" & RoomStatus & " or " & DbColumns.RoomNo & "=" & EditRoomNo)
        Else
            cb.DataSource = SQL.SelectTable(Of Room)(DbColumns.RoomStatusNo & "=" & RoomStatus)
        End If
    End Sub
    ''' <summary>
    ''' Areas are bound in full from the table.
    ''' </summary>
    Public Shared Sub BindAreaToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.AreaNo
        cb.DisplayMember = DbColumns.AreaName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.AreaName
        cb.DataSource = SQL.SelectTable(Of Area)()
    End Sub

    Public Shared Sub BindExpenseAccountToComboBox(cb As IxroRel.Control.MultiColumnComboBox, isproduction As Boolean)
        cb.ValueMember = DbColumns.AccountNo
        cb.DisplayMember = DbColumns.AccountName
        cb.ColumnWidth = "100|500"
        cb.BindingColumn = DbColumns.AccountID & "|" & DbColumns.AccountName
        ' isproduction is concatenated as a Boolean, which VB renders as True or False, so the
        ' filter reads IsProduction='True' or IsProduction='False'. AccountTypeNo is fixed at 14.
        cb.DataSource = SQL.SelectTable(Of Account)(DbColumns.AccountTypeNo & " = 14 and " & DbColumns.IsProduction & "='" & isproduction & "'")
    End Sub
    ''' <summary>
    ''' This uses one fixed 300-wide column; the overload below binds a supplied list with the same
    ''' setup.
    ''' </summary>
    Public Shared Sub BindInventoryPartTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.InventoryPartTypeNo
        cb.DisplayMember = DbColumns.InventoryPartTypeName
        cb.ColumnWidth = "300"
        cb.BindingColumn = DbColumns.InventoryPartTypeName
        cb.DataSource = SQL.SelectTable(Of InventoryPartType)()
    End Sub

    Public Shared Sub BindInventoryPartTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, invpartlist As List(Of InventoryPartType))
        cb.ValueMember = DbColumns.InventoryPartTypeNo
        cb.DisplayMember = DbColumns.InventoryPartTypeName
        cb.ColumnWidth = "300"
        cb.BindingColumn = DbColumns.InventoryPartTypeName
        cb.DataSource = invpartlist
    End Sub
    ''' <summary>
    ''' A WhereQuery that is Nothing or blank loads every WorkOrder; otherwise the string is used as
    ''' the WHERE as given. Work orders show ID and then title.
    ''' </summary>
    Public Shared Sub BindWorkOrderToComboBox(cb As IxroRel.Control.MultiColumnComboBox, WhereQuery As String)
        cb.ValueMember = DbColumns.WorkOrderNo
        cb.DisplayMember = DbColumns.WorkOrderTitle
        cb.ColumnWidth = "100|300"
        cb.BindingColumn = DbColumns.WorkOrderID & "|" & DbColumns.WorkOrderTitle
        If Not WhereQuery Is Nothing AndAlso WhereQuery.Trim <> "" Then
            cb.DataSource = SQL.SelectTable(Of WorkOrder)(WhereQuery)
        Else
            cb.DataSource = SQL.SelectTable(Of WorkOrder)()
        End If
    End Sub
    ''' <summary>
    ''' Production types are bound from the table; the overload below binds a supplied list of
    ''' ZENTAVIO.ProductionType.
    ''' </summary>
    Public Shared Sub bindProductionTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox)
        cb.ValueMember = DbColumns.ProductionTypeNo
        cb.DisplayMember = DbColumns.ProductionTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ProductionTypeName
        cb.DataSource = SQL.SelectTable(Of ProductionType)()
    End Sub

    Public Shared Sub bindProductionTypeToComboBox(cb As IxroRel.Control.MultiColumnComboBox, ProductionType As List(Of ZENTAVIO.ProductionType))
        cb.ValueMember = DbColumns.ProductionTypeNo
        cb.DisplayMember = DbColumns.ProductionTypeName
        cb.ColumnWidth = cb.Width.ToString
        cb.BindingColumn = DbColumns.ProductionTypeName
        cb.DataSource = ProductionType
    End Sub

    ''' <summary>
    ''' The customer reload goes through the parameterless BindCustomerToComboBox, so the new list
    ''' is role-filtered, unsuspended and sorted by name, with no customer forced into it.
    ''' </summary>
    Public Shared Sub RebindingCustomerComboBox(Obj As Customer, cb As IxroRel.Control.MultiColumnComboBox)
        Dim ModDB As List(Of Customer) = CType(cb.DataSource, List(Of Customer))
        Dim Resultquery = From p In ModDB Where p.CustomerNo = Obj.CustomerNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindCustomerToComboBox(cb)
        End If
    End Sub

    ''' <summary>
    ''' The technician reload returns unsuspended technicians sorted by name.
    ''' </summary>
    Public Shared Sub RebindingTechnicianComboBox(Obj As Technician, cb As IxroRel.Control.MultiColumnComboBox)
        Dim ModDB As List(Of Technician) = CType(cb.DataSource, List(Of Technician))
        Dim Resultquery = From p In ModDB Where p.TechnicianNo = Obj.TechnicianNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindTechnicianToComboBox(cb)
        End If
    End Sub

    ''' <summary>
    ''' The customer number given is passed on, so the reload keeps the DPLeft and void-cheque
    ''' filter for that same customer.
    ''' </summary>
    Public Shared Sub RebindingCustomerDownPaymentComboBox(Obj As CustomerDownPayment, Customer As String, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of CustomerDownPayment) = CType(cb.DataSource, List(Of CustomerDownPayment))
        Dim Resultquery = From p In ModDB Where p.CustomerDownPaymentNo = Obj.CustomerDownPaymentNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindCustomerDPToComboBox(cb, Customer)
        End If

    End Sub


    ''' <summary>
    ''' The reload passes no SalesmanNo, so every unsuspended prospective customer comes back.
    ''' </summary>
    Public Shared Sub RebindingProspectiveCustomer(Obj As ProspectiveCustomer, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of ProspectiveCustomer) = CType(cb.DataSource, List(Of ProspectiveCustomer))
        Dim Resultquery = From p In ModDB Where p.ProspectiveCustomerNo = Obj.ProspectiveCustomerNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindProspectiveCustomerToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' The DataSource must already be a List(Of Brand); a missing brand causes the whole Brand
    ''' table to be read again.
    ''' </summary>
    Public Shared Sub RebindingBrandComboBox(Obj As Brand, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Brand) = CType(cb.DataSource, List(Of Brand))
        Dim Resultquery = From p In ModDB Where p.BrandNo = Obj.BrandNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindBrandToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' A missing branch causes every Branch row to be reloaded through the optional-list overload.
    ''' </summary>
    Public Shared Sub RebindingBranchComboBox(Obj As Branch, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Branch) = CType(cb.DataSource, List(Of Branch))
        Dim Resultquery = From p In ModDB Where p.BranchNo = Obj.BranchNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindBranchToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' A missing warehouse causes the whole Warehouse table to be reloaded.
    ''' </summary>
    Public Shared Sub RebindingWareHouseComboBox(Obj As Warehouse, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Warehouse) = CType(cb.DataSource, List(Of Warehouse))
        Dim Resultquery = From p In ModDB Where p.WarehouseNo = Obj.WarehouseNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindWarehouseToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' A missing ticket category causes every TicketCategory row to be reloaded.
    ''' </summary>
    Public Shared Sub RebindingTicketCategoryComboBox(Obj As TicketCategory, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of TicketCategory) = CType(cb.DataSource, List(Of TicketCategory))
        Dim Resultquery = From p In ModDB Where p.TicketCategoryNo = Obj.TicketCategoryNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang
            BindTicketCategoryToComboBox(cb)
        End If
    End Sub

    Public Shared Sub RebindingCategoryComboBox(Obj As Category, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Category) = CType(cb.DataSource, List(Of Category))
        Dim Resultquery = From p In ModDB Where p.CategoryNo = Obj.CategoryNo Select p
        ' The reload passes TotalChild, "0" and an empty string to that SelectTable overload and
        ' binds the result through BindCategoryToComboBox.
        If Resultquery.Count = 0 Then
            'tolong binding ulang
            BindCategoryToComboBox(cb, SQL.SelectTable(Of Category)(DbColumns.TotalChild, "0", ""))
        End If
    End Sub

    ''' <summary>
    ''' A missing technician type causes the TechnicianType table to be reloaded.
    ''' </summary>
    Public Shared Sub RebindingTechnicianTypeComboBox(Obj As TechnicianType, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of TechnicianType) = CType(cb.DataSource, List(Of TechnicianType))
        Dim Resultquery = From p In ModDB Where p.TechnicianTypeNo = Obj.TechnicianTypeNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindTechnicianTypeToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' A missing sales team causes the SalesTeam table to be reloaded.
    ''' </summary>
    Public Shared Sub RebindingSalesTeamComboBox(Obj As SalesTeam, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of SalesTeam) = CType(cb.DataSource, List(Of SalesTeam))
        Dim Resultquery = From p In ModDB Where p.SalesTeamNo = Obj.SalesTeamNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindSalesTeamToComboBox(cb)
        End If

    End Sub
    ''' <summary>
    ''' The supplier reload uses the parameterless overload, so it is role-filtered, unsuspended and
    ''' sorted by name.
    ''' </summary>
    Public Shared Sub RebindingSupplierComboBox(Obj As Supplier, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Supplier) = CType(cb.DataSource, List(Of Supplier))
        Dim Resultquery = From p In ModDB Where p.SupplierNo = Obj.SupplierNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindSupplierToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' A missing salesman causes every Salesman row to be reloaded.
    ''' </summary>
    Public Shared Sub RebindingSalesmanComboBox(Obj As Salesman, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Salesman) = CType(cb.DataSource, List(Of Salesman))
        Dim Resultquery = From p In ModDB Where p.SalesmanNo = Obj.SalesmanNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindSalesmanToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' A missing collector causes every Collector row to be reloaded, shown by ID and then name.
    ''' </summary>
    Public Shared Sub RebindingCollector(Obj As Collector, cb As IxroRel.Control.MultiColumnComboBox)

        Dim ModDB As List(Of Collector) = CType(cb.DataSource, List(Of Collector))
        Dim Resultquery = From p In ModDB Where p.CollectorNo = Obj.CollectorNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindCollectorToComboBox(cb)
        End If

    End Sub

    ''' <summary>
    ''' Type is passed on, so the reload uses the same SQL.ReplaceAccountInForBinding selection as
    ''' the original bind.
    ''' </summary>
    Public Shared Sub RebindingAccountToComboBox(Obj As Account, cb As IxroRel.Control.MultiColumnComboBox, Type As Byte)

        Dim ModDB As List(Of Account) = CType(cb.DataSource, List(Of Account))
        Dim Resultquery = From p In ModDB Where p.AccountNo = Obj.AccountNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang

            BindAccountToComboBox(cb, Type)
        End If

    End Sub

    ''' <summary>
    ''' WhereQuery is passed on unchanged, so the reload repeats the original filter; a blank one
    ''' loads every work order.
    ''' </summary>
    Public Shared Sub RebindingWOToComboBox(Obj As WorkOrder, cb As IxroRel.Control.MultiColumnComboBox, WhereQuery As String)

        Dim ModDB As List(Of WorkOrder) = CType(cb.DataSource, List(Of WorkOrder))
        Dim Resultquery = From p In ModDB Where p.WorkOrderNo = Obj.WorkOrderNo Select p
        If Resultquery.Count = 0 Then
            'tolong binding ulang
            BindWorkOrderToComboBox(cb, WhereQuery)
        End If

    End Sub

End Class
