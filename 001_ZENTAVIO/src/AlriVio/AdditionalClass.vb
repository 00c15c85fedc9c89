' Holds plain data objects: a set of classes that each derive from a role type and add an
' IsChecked flag with name or ID text, plus standalone holders for a selectable supplier row, a
' user profile and a column order change. Each subclass only adds fields and properties. It
' overrides nothing and calls nothing, so the inherited behaviour is left unchanged. Every
' property is a plain get/set over a private field, with no checks, conversions or notifications,
' so values stay exactly as assigned and unset ones keep their type defaults. No state is shared
' between instances and no call order is required.
Namespace AlriVio

    ''' <summary>
    ''' Extends RoleReportCategory with a Boolean flag and a category name. As a subclass, an
    ''' instance can be passed wherever a RoleReportCategory is expected while still carrying these
    ''' two extra values, which start as False and Nothing.
    ''' </summary>
    Public Class RoleReportCategoryInherit
        Inherits RoleReportCategory

        Private _IsChecked As Boolean
        Private _ReportCategoryName As String

        Public Property ReportCategoryName As String
            Get
                Return _ReportCategoryName
            End Get
            Set(ByVal value As String)
                _ReportCategoryName = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends RoleModule with IsChecked, a module name and an integer ReportType. ReportType reads
    ''' 0 until assigned, and nothing here limits which integers it may hold.
    ''' </summary>
    Public Class RoleModuleInherit
        Inherits RoleModule

        Private _IsChecked As Boolean
        Private _ModuleName As String
        Private _ReportType As Integer

        Public Property ReportType As Integer
            Get
                Return _ReportType
            End Get

            Set(ByVal value As Integer)
                _ReportType = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property ModuleName As String
            Get
                Return _ModuleName
            End Get
            Set(ByVal value As String)
                _ModuleName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same added members as RoleModuleInherit except for the name property, but derives
    ''' from RoleOtherModule. The two therefore cannot share one strongly typed list or be assigned
    ''' to each other.
    ''' </summary>
    Public Class RoleOtherModuleInherit
        Inherits RoleOtherModule

        Private _IsChecked As Boolean
        Private _OtherModuleName As String
        Private _ReportType As Integer

        Public Property ReportType As Integer
            Get
                Return _ReportType
            End Get

            Set(ByVal value As Integer)
                _ReportType = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property OtherModuleName As String
            Get
                Return _OtherModuleName
            End Get
            Set(ByVal value As String)
                _OtherModuleName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends RoleKitchenCategory with IsChecked and CategoryName. RoleProductCategoryInherit adds
    ''' members with the same names but has a different base, so callers must choose the class by
    ''' its base type, not by its members.
    ''' </summary>
    Public Class RoleKitchenCategoryinherit
        Inherits RoleKitchenCategory

        Private _IsChecked As Boolean
        Private _CategoryName As String

        Public Property CategoryName As String
            Get
                Return _CategoryName
            End Get
            Set(ByVal value As String)
                _CategoryName = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Despite its name, this class derives from RoleCategory. Its added CategoryName and IsChecked
    ''' mirror those of RoleKitchenCategoryinherit.
    ''' </summary>
    Public Class RoleProductCategoryInherit
        Inherits RoleCategory

        Private _IsChecked As Boolean
        Private _CategoryName As String

        Public Property CategoryName As String
            Get
                Return _CategoryName
            End Get
            Set(ByVal value As String)
                _CategoryName = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends RoleProduct. ProductID is kept as a String, so comparisons against it are textual:
    ''' for example, "10" and "010" are different values.
    ''' </summary>
    Public Class RoleProductInherit
        Inherits RoleProduct

        Private _IsChecked As Boolean
        Private _ProductName As String
        Private _ProductID As String

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property ProductName As String
            Get
                Return _ProductName
            End Get
            Set(ByVal value As String)
                _ProductName = value
            End Set
        End Property

        Public Property ProductID As String
            Get
                Return _ProductID
            End Get
            Set(ByVal value As String)
                _ProductID = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends RoleReport with both a report name and the name of its category, so a single report
    ''' row carries its category text itself. ReportType is an integer that defaults to 0, as in the
    ''' module classes.
    ''' </summary>
    Public Class RoleReportInherit
        Inherits RoleReport

        Private _IsChecked As Boolean
        Private _ReportName As String
        Private _ReportCategoryName As String
        Private _ReportType As Integer

        Public Property ReportType As Integer
            Get
                Return _ReportType
            End Get
            Set(ByVal value As Integer)
                _ReportType = value
            End Set
        End Property

        Public Property ReportCategoryName As String
            Get
                Return _ReportCategoryName
            End Get
            Set(ByVal value As String)
                _ReportCategoryName = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property ReportName As String
            Get
                Return _ReportName
            End Get
            Set(ByVal value As String)
                _ReportName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends RoleSupplier with a string SupplierID, a name and IsChecked. SupplierChecked below,
    ''' by contrast, carries a separate SupplierNo next to its SupplierID.
    ''' </summary>
    Public Class RoleSupplierInherit
        Inherits RoleSupplier

        Private _IsChecked As Boolean
        Private _SupplierName As String
        Private _SupplierID As String

        Public Property SupplierID As String
            Get
                Return _SupplierID
            End Get
            Set(ByVal value As String)
                _SupplierID = value
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property SupplierName As String
            Get
                Return _SupplierName
            End Get
            Set(ByVal value As String)
                _SupplierName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends RoleSupplierType with only IsChecked and a type name. Unlike the module and report
    ''' classes, it has no ReportType.
    ''' </summary>
    Public Class RoleSupplierTypeInherit
        Inherits RoleSupplierType

        Private _IsChecked As Boolean
        Private _SupplierTypeName As String

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property SupplierTypeName As String
            Get
                Return _SupplierTypeName
            End Get
            Set(ByVal value As String)
                _SupplierTypeName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Not derived from any role type, so it cannot stand in for a RoleSupplier. SupplierTypeNo is
    ''' an Integer (0 when unset), while the other identifiers are Strings (Nothing when unset).
    ''' </summary>
    Public Class SupplierChecked
        Private _IsChecked As Boolean
        Private _SupplierID As String
        Private _SupplierName As String
        Private _SupplierNo As String
        Private _SupplierTypeNo As Integer

        Public Property IsChecked As Boolean
            Get
                Return _IsChecked
            End Get
            Set(ByVal value As Boolean)
                _IsChecked = value
            End Set
        End Property

        Public Property SupplierID As String
            Get
                Return _SupplierID
            End Get
            Set(ByVal value As String)
                _SupplierID = value
            End Set
        End Property

        Public Property SupplierNo As String
            Get
                Return _SupplierNo
            End Get
            Set(ByVal value As String)
                _SupplierNo = value
            End Set
        End Property

        Public Property SupplierName As String
            Get
                Return _SupplierName
            End Get
            Set(ByVal value As String)
                _SupplierName = value
            End Set
        End Property

        Public Property SupplierTypeNo As Integer
            Get
                Return _SupplierTypeNo
            End Get
            Set(ByVal value As Integer)
                _SupplierTypeNo = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A standalone holder with three text fields and a UserSource. A new instance has Nothing in
    ''' the strings and the enum's underlying zero in UserSource until each is assigned.
    ''' </summary>
    Public Class UserProfile
        Private _Name As String
        Private _UserName As String
        Private _UserRefNo As String
        ''' <summary>
        ''' Typed as the enum nested in Query, so its initial value is the underlying 0, which may
        ''' or may not be a named member of that enum.
        ''' </summary>
        Private _UserSource As Query.EnumUserSourceNo

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Public Property UserName As String
            Get
                Return _UserName
            End Get
            Set(ByVal value As String)
                _UserName = value
            End Set
        End Property

        Public Property UserRefNo As String
            Get
                Return _UserRefNo
            End Get
            Set(ByVal value As String)
                _UserRefNo = value
            End Set
        End Property

        Public Property UserSource As Query.EnumUserSourceNo
            Get
                Return _UserSource
            End Get
            Set(ByVal value As Query.EnumUserSourceNo)
                _UserSource = value
            End Set
        End Property
    End Class

End Namespace

''' <summary>
''' Declared after End Namespace, so this class lies outside AlriVio and is referenced without that
''' prefix. Its three auto-implemented properties default to 0.
''' </summary>
Public Class UpdateRefColumn 'to column on one table references
    ''' <summary>
    ''' OldOrder holds the order value before a change and NewOrder the value after it. Neither has
    ''' a range check, so negative or equal values are stored as given.
    ''' </summary>
    Property OldOrder As Integer
    Property NewOrder As Integer
    ''' <summary>
    ''' An integer stored independently of the two order values. It reads 0 when never set.
    ''' </summary>
    Property SourceNo As Integer
End Class
