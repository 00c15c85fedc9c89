' Holds one row of an item's stock movement as plain state: every property is a pass-through to a
' private field, with no validation, conversion or derived value. Because all fields are Private,
' the only way to change a value is through its setter, which does nothing but store it. Callers
' create an instance, assign the properties in any order and read them back. No member calls
' another, so there is no required call order and no state shared between instances. The numeric
' types vary: No is Long, OrderNo Integer, SourceNo Byte and SubNo Decimal, and only SalesPrice
' and ExpiredDate are Nullable.
Namespace AlriVio
    ''' <summary>
    ''' One stock movement line for an item's history report, with company contact fields repeated
    ''' on every row. No property is computed here; quantities, totals and balances are exactly what
    ''' the filler assigned. Nothing keeps them consistent with each other.
    ''' </summary>
    Public Class ItemHistory
        ''' <summary>
        ''' No is a Long, so row numbering does not overflow at the Integer limit.
        ''' </summary>
        Private _No As Long
        ''' <summary>
        ''' SONo is stored apart from RefNo and RefID. Nothing here ties a sales order number to the
        ''' reference fields.
        ''' </summary>
        Private _SONo As String
        ''' <summary>
        ''' SourceNo is a Byte, limited to 0 through 255.
        ''' </summary>
        Private _SourceNo As Byte
        ''' <summary>
        ''' SourceName is not looked up from SourceNo, so the two can disagree if a filler sets only
        ''' one.
        ''' </summary>
        Private _SourceName As String
        Private _ProductNo As String
        Private _ProductID As String
        Private _ProductName As String
        ''' <summary>
        ''' OrderNo is an Integer, narrower than No, and it is not derived from No or SubNo.
        ''' </summary>
        Private _OrderNo As Integer
        ''' <summary>
        ''' RefNo, RefID and RefName are three independent strings, with no check that they describe
        ''' the same document.
        ''' </summary>
        Private _RefNo As String
        Private _RefID As String
        Private _RefDate As Date
        ''' <summary>
        ''' QtyIn, QtyOut, QtyLeft and TotalQty are independent fields. Changing QtyIn does not
        ''' update QtyLeft or TotalQty.
        ''' </summary>
        Private _QtyIn As Decimal
        Private _QtyOut As Decimal
        ''' <summary>
        ''' For example, after QtyIn is set to 5 and QtyOut to 2, QtyLeft still reads 0 until a
        ''' caller assigns 3 or any other value. No sign check stops negative quantities either.
        ''' </summary>
        Private _QtyLeft As Decimal
        ''' <summary>
        ''' BasePrice is not multiplied into any total here. With QtyIn 4 and BasePrice 250, TotalIn
        ''' stays 0 until the caller stores 1000 itself.
        ''' </summary>
        Private _BasePrice As Decimal
        ''' <summary>
        ''' TotalIn, TotalOut, COGS and Total are stored separately. None is computed from the
        ''' quantities and BasePrice in this class.
        ''' </summary>
        Private _TotalIn As Decimal
        Private _TotalOut As Decimal
        Private _COGS As Decimal
        Private _Total As Decimal
        ''' <summary>
        ''' TotalQty is declared beside the amount fields but holds a quantity. It is assigned
        ''' independently of QtyIn, QtyOut and QtyLeft.
        ''' </summary>
        Private _TotalQty As Decimal
        ''' <summary>
        ''' IsError defaults to False and is only a flag. Nothing here sets it.
        ''' </summary>
        Private _IsError As Boolean
        ''' <summary>
        ''' SubNo is a Decimal while No is a Long, so SubNo can also hold fractional values.
        ''' </summary>
        Private _SubNo As Decimal
        ''' <summary>
        ''' RefName and Remarks are free strings, and no length limit is enforced here.
        ''' </summary>
        Private _RefName As String
        Private _Remarks As String
        ''' <summary>
        ''' The fields _WareHouseNo and _WareHouseName back the properties WarehouseNo and
        ''' WarehouseName. VB treats the names as the same case-insensitively, but report bindings
        ''' use the property spelling.
        ''' </summary>
        Private _WareHouseNo As String
        Private _WareHouseName As String
        ''' <summary>
        ''' UnitName is stored only as text, so no conversion between units happens on any quantity.
        ''' </summary>
        Private _UnitName As String
        ''' <summary>
        ''' LastSalesPrice is non-nullable, so an unknown price reads as 0. SalesPrice is Nullable
        ''' and reads Nothing when never set.
        ''' </summary>
        Private _LastSalesPrice As Decimal
        ''' <summary>
        ''' CurrentProductName is separate from ProductName. Nothing copies one into the other, so
        ''' the two can differ on the same row.
        ''' </summary>
        Private _CurrentProductName As String
        ''' <summary>
        ''' _customerName and _companyPhone start in lower case. Because VB names are
        ''' case-insensitive, only their spelling differs from the other fields.
        ''' </summary>
        Private _customerName As String
        ''' <summary>
        ''' CreatedBy is whatever string the caller supplies. Nothing here fills it from the current
        ''' user.
        ''' </summary>
        Private _CreatedBy As String
        Private _SalesPrice As Nullable(Of Decimal)
        ''' <summary>
        ''' ExpiredDate is Nullable and is Nothing when unset. RefDate is not, and reads as
        ''' Date.MinValue instead.
        ''' </summary>
        Private _ExpiredDate As Nullable(Of Date)
        Private _CompanyName As String
        Private _CompanyAddress As String
        Private _companyPhone As String
        Private _CompanyNpwp As String
        Private _CompanyWebsite As String
        Private _CompanyEmail As String
        Private _CompanyFax As String
        ''' <summary>
        ''' StockAwal, TotalBalance and Selisih default to 0. Selisih is not computed from the other
        ''' two here.
        ''' </summary>
        Private _StockAwal As Decimal
        Private _TotalBalance As Decimal
        Private _Selisih As Decimal
        ''' <summary>
        ''' TotalBalance is a plain store. With StockAwal 10 and TotalBalance 7, for instance,
        ''' Selisih still reads 0 until the caller assigns it, because no getter performs the
        ''' subtraction.
        ''' </summary>
        Public Property TotalBalance As Decimal
            Get
                Return _TotalBalance
            End Get
            Set(value As Decimal)
                _TotalBalance = value
            End Set
        End Property
        Public Property Selisih As Decimal
            Get
                Return _Selisih
            End Get
            Set(value As Decimal)
                _Selisih = value
            End Set
        End Property
        Public Property StockAwal As Decimal
            Get
                Return _StockAwal
            End Get
            Set(value As Decimal)
                _StockAwal = value
            End Set
        End Property
        ''' <summary>
        ''' The seven company properties repeat the same contact data on each row. Each one must be
        ''' assigned per instance, because no shared or static storage exists here.
        ''' </summary>
        Public Property CompanyFax As String
            Get
                Return _CompanyFax
            End Get
            Set(value As String)
                _CompanyFax = value
            End Set
        End Property
        Public Property CompanyEmail As String
            Get
                Return _CompanyEmail
            End Get
            Set(value As String)
                _CompanyEmail = value
            End Set
        End Property
        Public Property CompanyWebsite As String
            Get
                Return _CompanyWebsite
            End Get
            Set(value As String)
                _CompanyWebsite = value
            End Set
        End Property
        Public Property CompanyNPWP As String
            Get
                Return _CompanyNpwp
            End Get
            Set(value As String)
                _CompanyNpwp = value
            End Set
        End Property
        Public Property CompanyPhone As String
            Get
                Return _companyPhone
            End Get
            Set(value As String)
                _companyPhone = value
            End Set
        End Property
        Public Property CompanyAddress As String
            Get
                Return _CompanyAddress
            End Get
            Set(value As String)
                _CompanyAddress = value
            End Set
        End Property
        Public Property CompanyName As String
            Get
                Return _CompanyName
            End Get
            Set(value As String)
                _CompanyName = value
            End Set
        End Property
        ''' <summary>
        ''' Reading ExpiredDate.Value while it holds Nothing throws InvalidOperationException.
        ''' Consumers need HasValue or GetValueOrDefault first.
        ''' </summary>
        Public Property ExpiredDate As Nullable(Of Date)
            Get
                Return _ExpiredDate
            End Get
            Set(value As Nullable(Of Date))
                _ExpiredDate = value
            End Set
        End Property
        ''' <summary>
        ''' SalesPrice does not fall back to LastSalesPrice when it is Nothing. The getter returns
        ''' the Nullable exactly as stored.
        ''' </summary>
        Public Property SalesPrice As Nullable(Of Decimal)
            Get
                Return _SalesPrice
            End Get
            Set(value As Nullable(Of Decimal))
                _SalesPrice = value
            End Set
        End Property
        Public Property CreatedBy As String
            Get
                Return _CreatedBy
            End Get
            Set(value As String)
                _CreatedBy = value
            End Set
        End Property
        Public Property CustomerName As String
            Get
                Return _customerName
            End Get
            Set(value As String)
                _customerName = value
            End Set
        End Property

        Public Property CurrentProductName As String
            Get
                Return _CurrentProductName
            End Get
            Set(value As String)
                _CurrentProductName = value
            End Set
        End Property

        ''' <summary>
        ''' A LastSalesPrice of 0 may mean never set or a real price of zero, and this class cannot
        ''' tell them apart.
        ''' </summary>
        Public Property LastSalesPrice As Decimal
            Get
                Return _LastSalesPrice
            End Get
            Set(value As Decimal)
                _LastSalesPrice = value
            End Set
        End Property

        Public Property SONo As String
            Get
                Return _SONo
            End Get
            Set(value As String)
                _SONo = value
            End Set
        End Property
        Public Property UnitName As String
            Get
                Return _UnitName
            End Get
            Set(value As String)
                _UnitName = value
            End Set
        End Property

        ''' <summary>
        ''' WarehouseNo is not linked to any lookup, so setting the number does not fill
        ''' WarehouseName.
        ''' </summary>
        Public Property WarehouseNo As String
            Get
                Return _WareHouseNo
            End Get
            Set(value As String)
                _WareHouseNo = value
            End Set
        End Property
        ''' <summary>
        ''' No accepts any Long, including 0 and negatives. Nothing here numbers rows in sequence,
        ''' so callers set each row's value themselves.
        ''' </summary>
        Public Property No As Long
            Get
                Return _No
            End Get
            Set(value As Long)
                _No = value
            End Set
        End Property
        ''' <summary>
        ''' The setter takes a Byte, so a wider value outside 0 through 255 fails in the caller's
        ''' conversion before the setter runs, rather than being clipped.
        ''' </summary>
        Public Property SourceNo As Byte
            Get
                Return _SourceNo
            End Get
            Set(value As Byte)
                _SourceNo = value
            End Set
        End Property
        Public Property ProductNo As String
            Get
                Return _ProductNo
            End Get
            Set(value As String)
                _ProductNo = value
            End Set
        End Property
        Public Property ProductID As String
            Get
                Return _ProductID
            End Get
            Set(value As String)
                _ProductID = value
            End Set
        End Property
        Public Property ProductName As String
            Get
                Return _ProductName
            End Get
            Set(value As String)
                _ProductName = value
            End Set
        End Property
        Public Property OrderNo As Integer
            Get
                Return _OrderNo
            End Get
            Set(value As Integer)
                _OrderNo = value
            End Set
        End Property
        Public Property RefNo As String
            Get
                Return _RefNo
            End Get
            Set(value As String)
                _RefNo = value
            End Set
        End Property
        Public Property RefID As String
            Get
                Return _RefID
            End Get
            Set(value As String)
                _RefID = value
            End Set
        End Property
        ''' <summary>
        ''' RefDate keeps both the date and the time exactly as given.
        ''' </summary>
        Public Property RefDate As Date
            Get
                Return _RefDate
            End Get
            Set(value As Date)
                _RefDate = value
            End Set
        End Property
        Public Property QtyIn As Decimal
            Get
                Return _QtyIn
            End Get
            Set(value As Decimal)
                _QtyIn = value
            End Set
        End Property
        Public Property TotalQty As Decimal
            Get
                Return _TotalQty
            End Get
            Set(value As Decimal)
                _TotalQty = value
            End Set
        End Property
        Public Property QtyOut As Decimal
            Get
                Return _QtyOut
            End Get
            Set(value As Decimal)
                _QtyOut = value
            End Set
        End Property
        Public Property QtyLeft As Decimal
            Get
                Return _QtyLeft
            End Get
            Set(value As Decimal)
                _QtyLeft = value
            End Set
        End Property
        Public Property BasePrice As Decimal
            Get
                Return _BasePrice
            End Get
            Set(value As Decimal)
                _BasePrice = value
            End Set
        End Property
        Public Property TotalIn As Decimal
            Get
                Return _TotalIn
            End Get
            Set(value As Decimal)
                _TotalIn = value
            End Set
        End Property
        Public Property TotalOut As Decimal
            Get
                Return _TotalOut
            End Get
            Set(value As Decimal)
                _TotalOut = value
            End Set
        End Property
        ''' <summary>
        ''' COGS is caller-supplied like the other totals. With BasePrice 1000 and QtyOut 2 it stays
        ''' 0 unless the filler stores 2000.
        ''' </summary>
        Public Property COGS As Decimal
            Get
                Return _COGS
            End Get
            Set(value As Decimal)
                _COGS = value
            End Set
        End Property

        Public Property SourceName As String
            Get
                Return _SourceName
            End Get
            Set(value As String)
                _SourceName = value
            End Set
        End Property
        Public Property Total As Decimal
            Get
                Return _Total
            End Get
            Set(value As Decimal)
                _Total = value
            End Set
        End Property
        ''' <summary>
        ''' Setting IsError changes no other field and triggers nothing.
        ''' </summary>
        Public Property IsError As Boolean
            Get
                Return _IsError
            End Get
            Set(value As Boolean)
                _IsError = value
            End Set
        End Property
        ''' <summary>
        ''' SubNo keeps whatever decimal scale it is given, so 1.5 and 1.50 compare equal but print
        ''' differently.
        ''' </summary>
        Public Property SubNo As Decimal
            Get
                Return _SubNo
            End Get
            Set(value As Decimal)
                _SubNo = value
            End Set
        End Property
        Public Property RefName As String
            Get
                Return _RefName
            End Get
            Set(value As String)
                _RefName = value
            End Set
        End Property
        Public Property Remarks As String
            Get
                Return _Remarks
            End Get
            Set(value As String)
                _Remarks = value
            End Set
        End Property
        ''' <summary>
        ''' WarehouseName accepts Nothing, so a row without a warehouse reads back Nothing rather
        ''' than an empty string.
        ''' </summary>
        Public Property WarehouseName As String
            Get
                Return _WareHouseName
            End Get
            Set(value As String)
                _WareHouseName = value
            End Set
        End Property

    End Class


End Namespace
