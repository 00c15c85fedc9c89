' Exposes the form's date range, edited user log, edited report, query type and form status as
' properties over private backing fields, and builds a combined role-based SQL condition string.
' The Status setter is the only accessor with logic: it raises StatusFormChanged when the status
' actually changes. FilterDataRole asks the SQL helpers for each requested fragment and joins the
' non-empty ones in a fixed order.
Imports DevExpress.XtraPivotGrid
Imports IxroRel.Control
Imports IxroRel

Partial Public Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property FromDate As DateTime?
        Get
            Return _FromDate
        End Get
        Set(ByVal value As DateTime?)
            _FromDate = value
        End Set
    End Property

    Public Property Todate As DateTime?
        Get
            Return _ToDate
        End Get
        Set(ByVal value As DateTime?)
            _ToDate = value
        End Set
    End Property

    Public Property EditedUserLog As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As ZENTAVIO.AdvanceReport
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.AdvanceReport)
            _EditedObject = value
        End Set
    End Property

    Public Property QueryID As ZENTAVIO.AlriVio.Query.EnumSelectInheritType
        Get
            Return _QueryID
        End Get
        Set(ByVal value As ZENTAVIO.AlriVio.Query.EnumSelectInheritType)
            _QueryID = value
        End Set
    End Property

    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' Assigning the current status again raises no event. The event fires before _State is
            ' updated, so a handler that reads Status still sees the old value and must use the
            ' argument for the new one.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Each flag chosen adds one fragment from SQL, and a cleared flag contributes nothing. When
    ''' every flag is False the result is an empty string.
    ''' </summary>
    Private Function FilterDataRole(ByVal FilterProduct As Boolean, ByVal FilterCustomer As Boolean, ByVal FilterSupplier As Boolean, ByVal FilterAccount As Boolean, ByVal FilterSales As Boolean, ByVal FilterKitchen As Boolean) As String
        Dim Result As String = ""
        Dim strSQLSupplier As String
        Dim strSQLProductIn As String
        Dim strSQLCustomerIn As String
        Dim strSQLAccountIn As String
        Dim strSQLSales As String
        Dim strSQLKitchen As String

        'ตรวจสอบสิท์ในการดูข้อมูล Supplier
        If FilterSupplier Then
            strSQLSupplier = SQL.FilterSupplierIn("")
        Else
            strSQLSupplier = ""
        End If

        '------------------------
        'ตรวจสอบสิทธิ์ในการดูข้อมูลสินค้า
        If FilterProduct Then
            strSQLProductIn = SQL.ProductInQuery("")
        Else
            strSQLProductIn = ""
        End If

        '------------------------
        'ตรวจสอบสิทธิ์ในการดูข้อมูลของลกค้า
        If FilterCustomer Then
            strSQLCustomerIn = SQL.FilterCustomerIn("")
        Else
            strSQLCustomerIn = ""
        End If


        If FilterAccount Then
            strSQLAccountIn = SQL.ReplaceAccountIn("")
        Else
            strSQLAccountIn = ""
        End If

        If FilterSales Then
            strSQLSales = SQL.FilterSales()
        Else
            strSQLSales = ""
        End If

        If FilterKitchen Then
            strSQLKitchen = SQL.RoleKitchenIn
        Else
            strSQLKitchen = ""
        End If

        ' The sales fragment is taken as it is, without PutAndOrWhere, so it always comes first.
        ' Fragments made only of whitespace are skipped.
        If strSQLSales.Trim <> "" Then Result = strSQLSales
        ' The other fragments are added through PutAndOrWhere in this order: account, customer,
        ' supplier, product, kitchen. For example, with only FilterSales and FilterKitchen set,
        ' Result is PutAndOrWhere(salesFragment, kitchenFragment). With no sales fragment, the
        ' first call receives an empty Result.
        If strSQLAccountIn.Trim <> "" Then Result = SQL.PutAndOrWhere(Result, strSQLAccountIn)

        '------------------------------------------
        If strSQLCustomerIn.Trim <> "" Then Result = SQL.PutAndOrWhere(Result, strSQLCustomerIn)
        If strSQLSupplier.Trim <> "" Then Result = SQL.PutAndOrWhere(Result, strSQLSupplier)
        If strSQLProductIn.Trim <> "" Then Result = SQL.PutAndOrWhere(Result, strSQLProductIn)
        If strSQLKitchen.Trim <> "" Then Result = SQL.PutAndOrWhere(Result, strSQLKitchen)
        Return Result

    End Function

End Class
