' Defines, inside the Query class that extends SQLFramework, the fixed numeric codes the rest of
' the program passes around: document sources, settings keys, query selectors, statuses and lookup
' kinds. Nothing here runs. Every member is an enum value or a constant fixed at compile time, so
' the rules to keep are about the numbers themselves. Many enums end with alias members that reuse
' an earlier member's number, so two names can compare equal, and Enum.ToString on such a value
' returns just one of them. Alias blocks can also add new numbers, and the same member name often
' carries different numbers in different enums. The private ProDoc constants take their numbers
' from EnumSource.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.My.Resources
Imports System.Math
Imports IxroRel
Imports System.Web.HttpUtility
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports ZENTAVIO.AlriVio

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Every member has an explicit number starting at 1, so reordering the lines keeps each value.
    ''' An unassigned variable of this type holds 0, which matches no member. With no As clause the
    ''' underlying type is Integer.
    ''' </summary>
    Public Enum EnumInvenoryPartType
        RawMaterial = 1
        SubsidiaryMaterial = 2
        WIPMaterial = 3
        FinishedGoodsMaterial = 4
        ''' <summary>
        ''' OtherMaterial at 5 is the highest value. A new kind appended as 6 leaves every existing
        ''' value where it is, while reusing 1 to 5 would make the new name compare equal to an old
        ''' one.
        ''' </summary>
        OtherMaterial = 5
    End Enum
    ''' <summary>
    ''' With As Byte every value must stay within 0 to 255. Percent and Value are the only two
    ''' values defined.
    ''' </summary>
    Public Enum EnumDiscountType As Byte
        ''' <summary>
        ''' A discount type is either a percentage or a fixed amount. A Byte field never assigned
        ''' holds 0, which matches neither member, so a test for Percent and a test for Value are
        ''' both false on an unset field.
        ''' </summary>
        Percent = 1
        Value = 2
    End Enum
    ''' <summary>
    ''' TypeWeightAndDimension (4) is its own value, not TypeWeight (2) plus TypeDimension (3),
    ''' which would give 5. A value that includes weight is therefore either 2 or 4, and one that
    ''' includes dimension is either 3 or 4.
    ''' </summary>
    Public Enum EnumShowItemDetailType As Byte
        TypeDefault = 1
        TypeWeight = 2
        TypeDimension = 3
        TypeWeightAndDimension = 4
    End Enum

    ''' <summary>
    ''' The statuses run 1 to 4 with no zero member. An unassigned field of this type is 0, so it
    ''' reads as none of the four statuses, not as NoIndent.
    ''' </summary>
    Public Enum EnumIndentStatus As Byte
        NoIndent = 1
        Indent = 2
        IndentReceived = 3
        CancelIndent = 4
    End Enum


    'khusus ini gunakan langsung valuenya, tidak perlu Command untuk mendapatkan valuenya langsung pakai value di bawah ini

    Public Enum EnumResponState As Byte
        ''' <summary>
        ''' Pending takes the lowest number. A field left at 0 is therefore not Pending, and Reject
        ''' (3) is the last of the three states.
        ''' </summary>
        Pending = 1
        OK = 2
        Reject = 3
    End Enum
    ''' <summary>
    ''' High has the smallest number, so an ascending sort by value lists High first and Low last.
    ''' </summary>
    Public Enum EnumPriority As Byte
        High = 1
        Medium = 2
        ''' <summary>
        ''' High sorts first only because of its number. A descending sort puts Low (3) first, and a
        ''' new level placed between Medium and Low keeps that sort order only if Low is renumbered
        ''' above it.
        ''' </summary>
        Low = 3
    End Enum


    ''' <summary>
    ''' None is 5, not 0. An unassigned field (0) and None are different values, so a check for None
    ''' does not catch a price type that was never set.
    ''' </summary>
    Public Enum EnumPriceType As Byte
        FixPrice = 1
        Margin = 2
        ByLastSales = 3
        ByDate = 4
        None = 5
    End Enum

    ''' <summary>
    ''' With no As clause this enum is Integer-based, unlike most enums here. Converting it to Byte
    ''' is a narrowing conversion, though the values 1 to 5 fit either way.
    ''' </summary>
    Public Enum EnumPaymentMethod
        Cash = 1
        Voucher = 2
        Poin = 3
        KartuDebit = 4
        KartuKredit = 5
    End Enum
    ''' <summary>
    ''' CheckIn is 1 and CheckOut is 2. A field left at 0 matches neither, so code that treats every
    ''' non-CheckIn value as a check-out would also take an unset field.
    ''' </summary>
    Public Enum EnumLogType As Byte
        CheckIn = 1
        CheckOut = 2
    End Enum
    ''' <summary>
    ''' Offline is 0, so an unassigned field of this type reads as Offline rather than as an unnamed
    ''' value.
    ''' </summary>
    Public Enum EnumCustomerState As Byte
        Offline = 0
        Online = 1
        ''' <summary>
        ''' Update (2) is nonzero like Online. A test of value &lt;&gt; 0 is therefore true for both
        ''' Online and Update, so compare against Online directly to pick out only the online state.
        ''' </summary>
        Update = 2
    End Enum

    ''' <summary>
    ''' These are four separate values, not flags. Sent (3) happens to equal Incoming (1) plus
    ''' Outgoing (2), but the enum has no Flags attribute, so compare with = rather than with bit
    ''' tests.
    ''' </summary>
    Public Enum EnumMessageTypes As Byte
        Incoming = 1
        Outgoing = 2
        Sent = 3
        Unsent = 4
    End Enum

    ''' <summary>
    ''' Others takes the lowest number, so an ascending sort by value lists Others before Customer
    ''' (2) and puts ProspectiveCustomer (6) last.
    ''' </summary>
    Public Enum EnumContactSource As Byte
        Others = 1
        Customer = 2
        Supplier = 3
        Salesman = 4
        Collector = 5
        ProspectiveCustomer = 6
    End Enum

    ''' <summary>
    ''' None is 0, which is also the value of an unassigned variable of this type, so an unset
    ''' setting reads as None.
    ''' </summary>
    Public Enum EnumConfirmationDefaultSetting
        None = 0
        Prompt = 1
        Email = 2
        SMS = 3
        ''' <summary>
        ''' Both is a value of its own at 4, not Email (2) plus SMS (3), which would be 5. A setting
        ''' that sends email is therefore either Email or Both, and one that sends SMS is either SMS
        ''' or Both.
        ''' </summary>
        Both = 4
    End Enum
    ''' <summary>
    ''' Four values 1 to 4 under As Byte. In Besar0 and Kecil0 the trailing 0 is part of the
    ''' identifier and has nothing to do with the member's value.
    ''' </summary>
    Public Enum EnumKondisiSelisihFiskal As Byte
        Besar0 = 1
        Kecil0 = 2
        Penyusutan = 3
        Amortisasi = 4
    End Enum

    ''' <summary>
    ''' Only two kinds exist, 1 and 2. A Byte field of this type that was never set holds 0, which
    ''' names neither kind.
    ''' </summary>
    Public Enum EnumJenisServer As Byte
        Sama = 1
        Cloud = 2
    End Enum

    ''' <summary>
    ''' What a purchase expense (PurchaseExpense.TypeExpense) is: an expense spread over the
    ''' purchase lines, or a non-inventory cost added to the lines by quantity.
    ''' </summary>
    Public Enum EnumTypeExpense As Byte
        Expense = 1
        ''' <summary>
        ''' EnumProductType.NonInventory is also 2, but the two enums are separate types. Equal
        ''' numbers do not make the members interchangeable, and a conversion between them by number
        ''' keeps the meaning only by coincidence.
        ''' </summary>
        NonInventory = 2
    End Enum

    ''' <summary>
    ''' Where an account stands among cash/bank, payment and receivable/payable accounts (Account.CashBank).
    ''' </summary>
    Public Enum CashBankPosition As Byte
        ''' <summary>
        ''' None is 0, so an account whose CashBank field was never set reads as None rather than as
        ''' Payments or ARAP.
        ''' </summary>
        None = 0
        Payments = 1
        ARAP = 2
    End Enum

    ''' <summary>
    ''' What a sales line's ReferenceDetailNo names: a service row or a part row of a service work order.
    ''' </summary>
    Public Enum ReferenceType As Byte
        ''' <summary>
        ''' SWO (1) and SWOItem (2) are the only values. EnumSource.ServiceWorkOrder is 30, so a
        ''' ReferenceType value cannot be cast into an EnumSource value and keep its meaning.
        ''' </summary>
        SWO = 1
        SWOItem = 2
    End Enum

    ''' <summary>
    ''' No member has 9. The values jump from AllWithNoParent (8) to
    ''' AllInventoryFinishedOrWIPMaterial (10), so a value of 9 matches no member and ToString
    ''' returns "9".
    ''' </summary>
    Public Enum EnumProductType As Byte
        ''' <summary>
        ''' AllInventoryProduct, Barang, BarangDagang, BarangBuatan and Manufacture below are all
        ''' declared as Inventory. Every one of these names is the value 1, so none of them can be
        ''' told apart at run time.
        ''' </summary>
        Inventory = 1
        NonInventory = 2
        Service = 3
        HalfRaw = 4
        Raw = 5
        ''' <summary>
        ''' Bundling below is declared as Group, so both names are 6, and ToString on 6 returns only
        ''' one of them.
        ''' </summary>
        Group = 6
        All = 7
        AllWithNoParent = 8
        AllInventoryFinishedOrWIPMaterial = 10
        ''' <summary>
        ''' AllProduct, AllProducts, Product and Products all alias this value, 11, while
        ''' AllProductIncludeGroup is 12. A selection that should include groups has to use 12
        ''' explicitly.
        ''' </summary>
        AllProductExcludeGroup = 11
        AllProductIncludeGroup = 12
        ProductWithActiveDays = 13
        ProductRelease = 14
        ProductResult = 15
        ' Names the callers use for the members above
        AllInventoryProduct = Inventory
        Barang = Inventory
        AllNonInventoryProduct = NonInventory
        Services = Service
        JasaNonParent = Service
        AllProduct = AllProductExcludeGroup
        AllProducts = AllProductExcludeGroup
        Product = AllProductExcludeGroup
        Products = AllProductExcludeGroup
        AllProductWithActiveDays = ProductWithActiveDays
        FinishedorWIPMaterial = AllInventoryFinishedOrWIPMaterial
        ProductToRelease = ProductRelease
        ''' <summary>
        ''' The alias block also brings new values. Assets at 16 continues right after ProductResult
        ''' (15), and the run goes on to SQ at 27. FA is declared as Assets, so it is 16 as well.
        ''' </summary>
        Assets = 16
        BarangInBeli = 17
        BarangInJual = 18
        BasedOnBarCode = 19
        DeliveryOrder = 20
        Faster = 21
        GoodsAndMaterial = 22
        inventoryandservice = 23
        Paket = 24
        Periodic = 25
        ProductMaterial = 26
        SQ = 27
        BarangDagang = Inventory
        BarangBuatan = Inventory
        Manufacture = Inventory
        Bundling = Group
        FA = Assets
        ConsignAtCustomer = 28
        ''' <summary>
        ''' ConsignAtCustomer is 28 and no member takes 29, so Agreement is 30. A value of 29
        ''' converted to this enum prints as "29", and the highest value, 30, is well within the
        ''' Byte range.
        ''' </summary>
        Agreement = 30
    End Enum

    ''' <summary>
    ''' Siap through BatalTapiSudahSiap take 1 to 4, and Sales, SpaServiceRequest and BookingRoom
    ''' continue at 5 to 7. The two groups never share a number, so one field can hold a value from
    ''' either group without ambiguity.
    ''' </summary>
    Public Enum EnumProductStatus As Byte
        Siap = 1
        DalamPesanan = 2
        Batal = 3
        BatalTapiSudahSiap = 4
        ' Names the POS detail report counts, new numbers
        Sales = 5
        SpaServiceRequest = 6
        BookingRoom = 7
    End Enum

    ''' <summary>
    ''' There are six base kinds, 1 to 6, followed by many aliases. Among the later members only
    ''' Jasa (7) and MainMenu (8) add new values.
    ''' </summary>
    Public Enum EnumProductControlType As Byte
        NoControl = 1
        SNControl = 2
        ExpControl = 3
        Time = 4
        Voucher = 5
        Combination = 6
        ' Names the callers use for the members above
        NonSerial = NoControl
        ''' <summary>
        ''' Serial, SingleItemSN, MultiItemSN, SNOnly, SNAndQty, SerialNumber, UniqueSerialNumber,
        ''' FullSerialNumber and AutoFullSerialNumber are all 2. A value of 2 cannot show which of
        ''' these names a caller meant, and ToString returns just one of them.
        ''' </summary>
        Serial = SNControl
        SingleItemSN = SNControl
        MultiItemSN = SNControl
        SNOnly = SNControl
        SNAndQty = SNControl
        SerialNumber = SNControl
        UniqueSerialNumber = SNControl
        SerialExpDate = ExpControl
        Kombinasi = Combination
        ''' <summary>
        ''' Qty, Quantity, Bebas and NonSerial all equal NoControl, so each of them is 1.
        ''' </summary>
        Qty = NoControl
        Quantity = NoControl
        Bebas = NoControl
        ''' <summary>
        ''' Batch, SerialBatch and SerialExpDate all equal ExpControl (3), so none of those names
        ''' has a number of its own. CombinationInventory likewise equals Combination (6).
        ''' </summary>
        Batch = ExpControl
        SerialBatch = ExpControl
        CombinationInventory = Combination
        FullSerialNumber = SNControl
        AutoFullSerialNumber = SNControl
        Jasa = 7
        MainMenu = 8
    End Enum
    ''' <summary>
    ''' As Byte, with the three methods at 1 to 3. EnumSettings.CogsMethod has no numeric link to
    ''' these values.
    ''' </summary>
    Public Enum EnumCOGSMethod As Byte
        FIFO = 1
        LIFO = 2
        AVG = 3
        ' Names the callers use for the members above
        AVGCOGS = AVG
        Averrage = AVG
        ''' <summary>
        ''' FirstFirstIn is FIFO (1) and LastFirstIn is LIFO (2). AVGCOGS and Averrage both equal
        ''' AVG (3), so all three average names compare equal.
        ''' </summary>
        FirstFirstIn = FIFO
        LastFirstIn = LIFO
    End Enum
    ''' <summary>
    ''' NoDepreciation is 1, so an unset field (0) is not the same as choosing no depreciation.
    ''' StraightLine, DoubleDeclining and SumYearOfDigit follow at 2 to 4.
    ''' </summary>
    Public Enum EnumDepreciationMethod As Byte
        NoDepreciation = 1
        StraightLine = 2
        DoubleDeclining = 3
        SumYearOfDigit = 4
    End Enum
    ''' <summary>
    ''' Integer-based, with ten values 1 to 10 and no gaps. The next type appended takes 11.
    ''' </summary>
    Public Enum EnumReminderTypes
        Hutang = 1
        Piutang = 2
        Reconcile = 3
        Giro = 4
        RecurringInvoice = 5
        Birthdate = 6
        WOStatus = 7
        Ticket = 8
        ServiceWorkOrder = 9
        MemberExpired = 10
    End Enum
    ''' <summary>
    ''' The four statuses are numbered 1 to 4 in declaration order. A less-than or greater-than test
    ''' on these values follows that declaration order and nothing else.
    ''' </summary>
    Public Enum EnumOrderStatus As Byte
        BelumProses = 1
        SedangDiProses = 2
        Selesai = 3
        Tutup = 4
    End Enum

    ''' <summary>
    ''' Three statuses 1 to 3 under As Byte. Lunas has the lowest number, so an ascending sort by
    ''' value lists it first.
    ''' </summary>
    Public Enum EnumInvoiceStatus As Byte
        Lunas = 1
        BelumBayar = 2
        BelumLunas = 3
    End Enum
    ''' <summary>
    ''' Integer-based, with six folders numbered from 1 in declaration order. A field never assigned
    ''' holds 0, which names no folder.
    ''' </summary>
    Public Enum EnumFolder
        Inbox = 1
        Folders = 2
        Template = 3
        Draft = 4
        SentItems = 5
        Reports = 6
    End Enum


    ''' <summary>
    ''' Only TextBox (1) and ComboBox (2) are defined, so any other number converted to this type is
    ''' an unnamed value.
    ''' </summary>
    Public Enum EnumInputType As Byte
        TextBox = 1
        ComboBox = 2
    End Enum
    ''' <summary>
    ''' Integer-based, values 1 to 5. LockerOrder (4) and RoomOrder (5) come after DineIn, TakeAway
    ''' and Delivery.
    ''' </summary>
    Public Enum EnumOrderTypes
        DineIn = 1
        TakeAway = 2
        Delivery = 3
        LockerOrder = 4
        RoomOrder = 5
    End Enum
    ''' <summary>
    ''' Six statuses 1 to 6. EnumLokerStatus below also has Available = 1, but InUse is 5 here and 2
    ''' there, so status values do not carry over between rooms and lockers by number.
    ''' </summary>
    Public Enum EnumRoomStatus As Byte
        Available = 1
        Reserve = 2
        InOrder = 3
        OutOfOrder = 4
        InUse = 5
        OnClean = 6
    End Enum

    Public Enum EnumLokerStatus As Byte
        Available = 1
        InUse = 2
        NonAvailable = 3
    End Enum


    ''' <summary>
    ''' The underlying type is Integer, with numbers running without gaps from 1 to 148, so the next
    ''' setting would take 149. A reused number would make two members compare equal, and ToString
    ''' would return only one of their names.
    ''' </summary>
    Public Enum EnumSettings
        ''' <summary>
        ''' COGS further down is declared as CogsMethod, so both names are key 1.
        ''' </summary>
        CogsMethod = 1
        IsPerpetual = 2
        Recalc = 3
        DefaultPOSCustomer = 4
        DefaultPOSWarehouse = 5
        PointFormula = 6
        IncomeTax = 7
        ''' <summary>
        ''' InventoryAccount, InventoryAccountNo and DefaultInventoryAccount are all declared as
        ''' this member, so every one of them is key 8.
        ''' </summary>
        AkunPersediaan = 8
        AkunPenjualan = 9
        ''' <summary>
        ''' AkunReturPenjualan (10) and AkunReturJual (21) are two separate keys.
        ''' SalesReturnAccount, SalesReturnAccountNo and DefaultSalesReturnAccount alias 10, while
        ''' CustomerSalesReturnAccount aliases 21, so names that look alike can read different keys.
        ''' </summary>
        AkunReturPenjualan = 10
        ''' <summary>
        ''' Kept apart from AkunDiscPenjualan (19). SalesDiscountAccount, SalesItemDiscountAccount
        ''' and DefaultSalesDiscountAccount alias 11, and none of the aliases below names 19.
        ''' </summary>
        AkunDiskonPenjualan = 11
        AkunBarangTerkirim = 12
        AkunHPP = 13
        ''' <summary>
        ''' AkunReturPembelian (14) and AkunReturBeli (24) are separate keys.
        ''' DefaultPurchaseReturnAccount aliases 14, while PurchaseReturnAccount and
        ''' PurchaseReturnAccountNo alias 24.
        ''' </summary>
        AkunReturPembelian = 14
        AkunBeban = 15
        AkunBelumTertagih = 16
        ''' <summary>
        ''' DPAccount, DPAccountNo, DPSalesAccount and DownPaymentAccountSales all alias this key,
        ''' 17. The purchase-side down payment names alias AkunDPBeli, 23.
        ''' </summary>
        AkunDPJual = 17
        AkunAR = 18
        AkunDiscPenjualan = 19
        ''' <summary>
        ''' PaymentAccount, PaymentAccountTypeAccountNo and PaymentDiscountAccount all alias this
        ''' key, so each of them reads key 20.
        ''' </summary>
        AkunDiscPembayara = 20
        AkunReturJual = 21
        AkunSelisihKurs = 22
        AkunDPBeli = 23
        AkunReturBeli = 24
        AkunDiscPembelian = 25
        AkunDenda = 26
        AkunDiscDenda = 27
        AkunAP = 28
        Tax = 29
        ServiceTax = 30
        DeliveryCost = 31
        DeliveryAccount = 32
        POSType = 33
        ProductioNAccount = 34
        POSHeader = 35
        POSFooter = 36
        DeliveryCostTax = 37
        ChatServerIPAddress = 38
        PriorityPurchase = 39
        ''' <summary>
        ''' AllowMinus aliases this key, 40. AllowNegativeStock is a separate key at 151, so two
        ''' names that look alike read different settings.
        ''' </summary>
        AllowQtyMinus = 40
        SalesNoFormat = 41
        SalesReturnNoFormat = 42
        SalesQuotationNoFormat = 43
        SalesOrderNoFormat = 44
        DeliveryOrderNoFormat = 45
        ShippingNoFormat = 46
        CustomerPaymentNoFormat = 47
        CustomerDownPaymentNoFormat = 48
        CustomerTypeMembership = 49
        ProductSalesDefaultMembership = 50
        DefaultSalesmanCommissionFormula = 51
        DefaultCollectorCommissionFormula = 52
        DefaultDiscountFormula = 53
        ShippingModel = 54
        ReceivingModel = 55
        VoucherFormula = 56
        POSDebitCard = 57
        POSCreditCard = 58
        NilaiTukarPoin = 59
        MetodeVerifikasi = 60
        DefaultMembershipSalesLevelPrice = 61
        DefaultMembershipCurrency = 62
        TenggangWaktuSebelumExpired = 63
        TenggangWaktuSesudahExpired = 64
        JumlahJari = 65
        TipeKategoriAddOnSPA = 66
        TipeKategoriProdukSPA = 67
        TipeKategoriProdukKaroke = 68
        TipeKategoriProdukAddonKaroke = 69
        AbaikanDefaultProduk = 70
        FormulaLottery = 71
        MemberDiscount = 72
        MemberGuestDiscount = 73
        DefaultPOSAkunSelisihKurs = 74
        SMTPHost = 75
        SMTPPort = 76
        FromEmail = 77
        FromPassword = 78
        ToEmail = 79
        CC = 80
        BCC = 81
        Subject = 82
        VoidMail = 83
        CancelMail = 84
        CancelPOSMustSameUser = 85
        TaxCalcTypeNo = 86
        PurchaseNoFormat = 87
        PurchaseReturnNoFormat = 88
        PurchaseRequisitionNoFormat = 89
        PurchaseOrderNoFormat = 90
        ReceivedItemNoFormat = 91
        ReceivingNoFormat = 92
        SupplierPaymentNoFormat = 93
        SupplierDPNoFormat = 94
        BirthDaySMS = 95
        SalesDueDateSMS = 96
        MemberExpiredSMS = 97
        SetAsDefaultSalesmanRole = 98
        SetAsDefaultCollectorRole = 99
        SetAsDefaultCustomerRole = 100
        DefaultSalesmanCommissionORFormula = 101
        TicketNoFormat = 102
        ServiceWorkOrderFormat = 103
        TicketEmail = 104
        ServiceWorkOrderEmail = 105
        ServiceWorkOrderEmailFromTicket = 106
        TicketTitle = 107
        SWOTitle = 108
        SWOFromTicketTitle = 109
        ''' <summary>
        ''' ConfirmationInvoice and DefaultComfirmationSetting both alias this key, so each of them
        ''' is 110.
        ''' </summary>
        ConfirmationDefault = 110
        POSShowQtyOnScan = 111
        DeliveryCostType = 112
        FieldReportTitle = 113
        FieldReportEmail = 114
        DeliveryCostByKM = 115
        DeliveryCostFormula = 116
        ''' <summary>
        ''' ServerConnectionString and ServerConnectioString both alias this key, 117. ServerType
        ''' aliases the next key, JenisServerMember (118).
        ''' </summary>
        ServerMemberConnectionString = 117
        JenisServerMember = 118
        SkipCheckOnline = 119
        ModPoint = 120
        ServerMemberOnline = 121
        QuickCalc = 122
        POSQueueType = 123
        PrintTimes = 124
        PrintCC = 125
        TipeDiskonPOS = 126
        DiskonMemberValidFor = 127
        ServiceChargeIsIncludeTax = 128
        ServiceChargeCalcType = 129
        TaxChargeCalcType = 130
        ImageURL = 131
        ChatServerPort = 132
        LoadPictureOnline = 133
        SavePictureURL = 134
        PictureCompressionPercent = 135
        QtyMinusAccountNo = 136
        SMSAPI = 137
        SMSUserName = 138
        SMSPassword = 139
        QRCodeFormat = 140
        Dashboard = 141
        TemplateSMSPenjualanHarian = 142
        TicketReponseTemplate = 143
        TicketReponseSubject = 144
        TicketSMSTemplate = 145
        ForgetPasswordSubject = 146
        ForgetPasswordEmail = 147
        ''' <summary>
        ''' This is the last key in the unbroken run. The alias block that follows adds keys from
        ''' 151 upward, and no member uses 149 or 150.
        ''' </summary>
        ForgetPasswordSMS = 148
        ' Names the callers use for the members above, then the callers' members that none above stands for
        Print_Time = PrintTimes
        Addon_Karoke_FormatNo = TipeKategoriProdukAddonKaroke
        Addon_Spa_FormatNo = TipeKategoriAddOnSPA
        AfterExpiredAlert = TenggangWaktuSesudahExpired
        AllowMinus = AllowQtyMinus
        ''' <summary>
        ''' This is one of the keys the alias block adds. These keys skip numbers (151, 152, 154,
        ''' 160 and so on up to 219), so a new key must avoid every number already taken in both
        ''' parts of the enum.
        ''' </summary>
        AllowNegativeStock = 151
        ''' <summary>
        ''' RenewMemberOnline further down is declared as AmbilMemberOnline, so both names are key
        ''' 152.
        ''' </summary>
        AmbilMemberOnline = 152
        APIGetImageAddress = ImageURL
        APISaveImageAddress = SavePictureURL
        ARAccount = AkunAR
        ARAccountNo = AkunAR
        BCCEmail = BCC
        BebanAccount = AkunBeban
        BebanAccountNo = AkunBeban
        BeforeExpiredReminder = TenggangWaktuSebelumExpired
        BirthDaySMSTemplate = BirthDaySMS
        CancelPOSTemplate = CancelMail
        CatalogePath = 154
        CCEmail = CC
        CCEmailPOSByModule = PrintCC
        Chat_Address = ChatServerIPAddress
        Chat_Port = ChatServerPort
        ChatAddress = ChatServerIPAddress
        ChatPort = ChatServerPort
        COGS = CogsMethod
        COGSAccount = AkunHPP
        COGSAccountNo = AkunHPP
        CollectorUserType = SetAsDefaultCollectorRole
        ConfirmationInvoice = ConfirmationDefault
        Currency = DefaultMembershipCurrency
        CustomerAccountNo = DefaultPOSCustomer
        CustomerDownPaymentFormat = CustomerDownPaymentNoFormat
        CustomerPaymentFormat = CustomerPaymentNoFormat
        CustomerSalesReturnAccount = AkunReturJual
        DBtype = 160
        DefaultAccountStockMinus = QtyMinusAccountNo
        DefaultBahanBakuAccount = ProductioNAccount
        DefaultBiayaAccount = AkunBeban
        DefaultCOGSAccount = AkunHPP
        DefaultComfirmationSetting = ConfirmationDefault
        DefaultCurrencyID = DefaultMembershipCurrency
        DefaultCustomer = DefaultPOSCustomer
        DefaultCustomerRole = SetAsDefaultCustomerRole
        DefaultDeliveryChargeSalesAccountNo = DeliveryAccount
        DefaultDeliveryCost = DeliveryCost
        DefaultDeliveryCostTaxAccountNo = DeliveryCostTax
        DefaultDeliveryCostType = DeliveryCostType
        DefaultGoodsInTransitAccount = AkunBarangTerkirim
        DefaultInventoryAccount = AkunPersediaan
        DefaultKolektorRole = SetAsDefaultCollectorRole
        DefaultLevelPrice = DefaultMembershipSalesLevelPrice
        DefaultMemberCustomerType = CustomerTypeMembership
        DefaultMemberProduct = ProductSalesDefaultMembership
        DefaultPurchaseReturnAccount = AkunReturPembelian
        DefaultSalesAccount = AkunPenjualan
        DefaultSalesDiscountAccount = AkunDiskonPenjualan
        DefaultSalesmanORFormula = DefaultSalesmanCommissionORFormula
        DefaultSalesmanRole = SetAsDefaultSalesmanRole
        DefaultSalesReturnAccount = AkunReturPenjualan
        DefaultUnBilledGoodsAccount = AkunBelumTertagih
        DeliveryCostDefault = DeliveryCost
        DeliveryFormula = DeliveryCostFormula
        DeliveryOrderFormat = DeliveryOrderNoFormat
        DiscFormula = DefaultDiscountFormula
        DiscountMemberValidFor = DiskonMemberValidFor
        DownPaymentAccountPurchase = AkunDPBeli
        DownPaymentAccountSales = AkunDPJual
        DPAccount = AkunDPJual
        DPAccountNo = AkunDPJual
        DPPurchasingAccount = AkunDPBeli
        DPSalesAccount = AkunDPJual
        EmailPassword = FromPassword
        ExternalDirectorySuplier = 166
        Fine = AkunDenda
        FineAccount = AkunDenda
        FineAccountNo = AkunDenda
        FineDiscount = AkunDiscDenda
        FineDiscountAccount = AkunDiscDenda
        FineDiscountAccountNo = AkunDiscDenda
        FineIncomeAccount = AkunDenda
        FingerCount = JumlahJari
        ForeignExchangeAccount = AkunSelisihKurs
        ForeignExchangeAccountNo = AkunSelisihKurs
        ForeignExchangesAccount = AkunSelisihKurs
        ForgotPasswordEmailTemplate = ForgetPasswordEmail
        ForgotPasswordMailTemplate = ForgetPasswordEmail
        ForgotPasswordSMS = ForgetPasswordSMS
        ForgotPasswordSMSTemplate = ForgetPasswordSMS
        ForgotPasswordSubject = ForgetPasswordSubject
        FromEmailPassword = FromPassword
        GoodsInTransitAccount = AkunBarangTerkirim
        GoodsInTransitAccountNo = AkunBarangTerkirim
        GuestDiscount = MemberGuestDiscount
        GuestmemberdiscountMultiTypeTextBox = MemberGuestDiscount
        ImageBankSupplierImport = 172
        ImageBankSupplierPath = 173
        ImageCompression = PictureCompressionPercent
        ImageCompressionPercent = PictureCompressionPercent
        ImageOnlinePath = ImageURL
        ImageOnWeb = LoadPictureOnline
        ImageStorage = 176
        ImageURLTextBox = ImageURL
        InventoryAccount = AkunPersediaan
        InventoryAccountNo = AkunPersediaan
        IsPictureOfDatabase = 177
        IsUseSuplierExternalDirectory = 178
        Karoke_FormatNo = TipeKategoriProdukKaroke
        KolektorKomisiFormula = DefaultCollectorCommissionFormula
        LicenseStatus = 180
        LotteryFormula = FormulaLottery
        MemberExpiredSMSTemplate = MemberExpiredSMS
        ModelPenerimaan = ReceivingModel
        ModelPengiriman = ShippingModel
        ModPoin = ModPoint
        NilaiTukarPoinToUang = NilaiTukarPoin
        PaymentAccount = AkunDiscPembayara
        PaymentAccountTypeAccountNo = AkunDiscPembayara
        PaymentCalculationCollectorKomisi = DefaultCollectorCommissionFormula
        PaymentCalculationSalesmanKomisi = DefaultSalesmanCommissionFormula
        PaymentDiscountAccount = AkunDiscPembayara
        PB1CalcType = TaxChargeCalcType
        PB1CalKType = TaxChargeCalcType
        PembulatanBerantai = 187
        ''' <summary>
        ''' Perhitungan and PerhitunganSatuan2 both alias IsPerpetual, so each is key 2.
        ''' </summary>
        Perhitungan = IsPerpetual
        PerhitunganSatuan2 = IsPerpetual
        ''' <summary>
        ''' Periode is key 189 and PeriodeDashboard aliases it. EnumDashboardPeriode.Periode is 3, a
        ''' separate number in a separate enum.
        ''' </summary>
        Periode = 189
        PeriodeDashboard = Periode
        POSCreditCardFee = POSCreditCard
        POSDebitCardFee = POSDebitCard
        POSDiscountType = TipeDiskonPOS
        PosLastDigitCreditCard = POSCreditCard
        PosLastDigitDebitCard = POSDebitCard
        Present_Variable_AddOn_Karoke = TipeKategoriProdukAddonKaroke
        Present_Variable_AddOn_Spa = TipeKategoriAddOnSPA
        Present_Variable_Karoke = TipeKategoriProdukKaroke
        Present_Variable_Spa = TipeKategoriProdukSPA
        PriceLevel = DefaultMembershipSalesLevelPrice
        PrintCCMultiTypeTextBox = PrintCC
        PrintTimeDelay = PrintTimes
        ProductDefaultMembership = ProductSalesDefaultMembership
        ProductImagePath = 199
        ProductionAccountNo = ProductioNAccount
        ''' <summary>
        ''' PurchaseAccount is a new key at 201, and PurchaseAccountNo aliases it. It has no link to
        ''' the purchase discount, down payment or return keys.
        ''' </summary>
        PurchaseAccount = 201
        PurchaseAccountNo = PurchaseAccount
        PurchaseDiscountAccount = AkunDiscPembelian
        PurchaseDiscountAccountNo = AkunDiscPembelian
        PurchaseDownPaymentAccountNo = AkunDPBeli
        PurchaseDPAccount = AkunDPBeli
        PurchaseDPAccountNo = AkunDPBeli
        PurchaseFineDiscountAccount = AkunDiscDenda
        PurchaseFormat = PurchaseNoFormat
        PurchaseOrderFormat = PurchaseOrderNoFormat
        PurchaseQuotationFormat = PurchaseRequisitionNoFormat
        PurchaseQuotationNoFormat = PurchaseRequisitionNoFormat
        PurchaseReceivedItemAccountNo = 207
        PurchaseReturnAccount = AkunReturBeli
        PurchaseReturnAccountNo = AkunReturBeli
        PurchaseReturnFormat = PurchaseReturnNoFormat
        PurchaseTaxAccount = 208
        QtyMinusAccount = QtyMinusAccountNo
        QualityImgAPI = 209
        QuickPointFormula = PointFormula
        ReceivedItemFormat = ReceivedItemNoFormat
        ReceivingFormat = ReceivingNoFormat
        ReceiviningMenu = ReceivingModel
        ReminderSMSTemplate = SalesDueDateSMS
        RenewMemberOnline = AmbilMemberOnline
        RoleSalesman = SetAsDefaultSalesmanRole
        SalesAccount = AkunPenjualan
        SalesAccountNo = AkunPenjualan
        SalesDiscountAccount = AkunDiskonPenjualan
        SalesDiscountAccountNo = AkunDiskonPenjualan
        SalesFormat = SalesNoFormat
        SalesItemDiscountAccount = AkunDiskonPenjualan
        SalesmanKomisiFormula = DefaultSalesmanCommissionFormula
        SalesOrderFormat = SalesOrderNoFormat
        SalesquotationFormat = SalesQuotationNoFormat
        SalesReturnAccount = AkunReturPenjualan
        SalesReturnAccountNo = AkunReturPenjualan
        SalesreturnFormat = SalesReturnNoFormat
        SelisihKursAccountNoSetting = AkunSelisihKurs
        ServerConnectionString = ServerMemberConnectionString
        ServerConnectioString = ServerMemberConnectionString
        ServerType = JenisServerMember
        ServiceIncludeTax = ServiceChargeIsIncludeTax
        ServiceIncludeTaxDefault = ServiceChargeIsIncludeTax
        ServiceTaxCalcType = ServiceChargeCalcType
        ServiceWorkOrderFromTicketSubjectTextBox = SWOFromTicketTitle
        ServiceWorkOrderNoFormat = ServiceWorkOrderFormat
        ServiceWorkOrderSubjectTextBox = SWOTitle
        SettingProductIsHideImage = 215
        ShipmentFormat = ShippingNoFormat
        ShipmentModel = ShippingModel
        ShippingMenu = ShippingModel
        SMSPenjualanHarian = TemplateSMSPenjualanHarian
        SMSReminderSalesDueDate = SalesDueDateSMS
        SMSSales = 217
        SMSSalesHarian = TemplateSMSPenjualanHarian
        SMSTemplateBirthday = BirthDaySMS
        SMSTemplateDueDateNotification = SalesDueDateSMS
        SMSTemplateMemberExpireNotification = MemberExpiredSMS
        SMSTicket = TicketSMSTemplate
        SMSTicketTemplate = TicketSMSTemplate
        Spa_FormatNo = TipeKategoriProdukSPA
        SubjectEmail = Subject
        SupplierDownPaymentFormat = SupplierDPNoFormat
        SupplierPaymentFormat = SupplierPaymentNoFormat
        SWOEmailTemplate = ServiceWorkOrderEmail
        SWOFormat = ServiceWorkOrderFormat
        SWOFromTicketEmailTemplate = ServiceWorkOrderEmailFromTicket
        SWOFromTicketSubject = SWOFromTicketTitle
        SWOMail = ServiceWorkOrderEmail
        SWOMailFromTicket = ServiceWorkOrderEmailFromTicket
        SWOSubject = SWOTitle
        ''' <summary>
        ''' TaxAccount at 219 is the largest number this enum uses.
        ''' </summary>
        TaxAccount = 219
        TaxCalcTypeDefault = TaxCalcTypeNo
        TaxCalculationType = TaxCalcTypeNo
        TechnicianFieldReportReportBody = FieldReportEmail
        TechnicianFieldReportReportTitle = FieldReportTitle
        TechnicianFieldReportTemplate = FieldReportEmail
        TechnicianFieldReportTitle = FieldReportTitle
        TicketEmailTemplate = TicketEmail
        TicketFormat = TicketNoFormat
        TicketMail = TicketEmail
        TicketRespone = TicketReponseSubject
        TicketResponseEmailTemplate = TicketReponseTemplate
        TicketResponseSubject = TicketReponseSubject
        TicketResponseTemplate = TicketReponseTemplate
        TicketSubject = TicketTitle
        ''' <summary>
        ''' Timer is key 63, the same key as BeforeExpiredReminder, because both alias
        ''' TenggangWaktuSebelumExpired.
        ''' </summary>
        Timer = TenggangWaktuSebelumExpired
        UnBilledGoodsAccount = AkunBelumTertagih
        UnBilledGoodsAccountNo = AkunBelumTertagih
        UnBillGoodsAccount = AkunBelumTertagih
        UploadImageURL = SavePictureURL
        UploadImageURLTextBox = SavePictureURL
        URLForImage = ImageURL
        UrlImagesPath = ImageURL
        UseImageFromOnline = LoadPictureOnline
        VerificationMetod = MetodeVerifikasi
        VerificationMetode = MetodeVerifikasi
        VoidPOSTemplate = VoidMail
        WaktuRubahStatusKeExpired = TenggangWaktuSesudahExpired
    End Enum

    ''' <summary>
    ''' Integer-based: Tahun is 1, Bulan 2 and Periode 3. This Periode member is unrelated to
    ''' EnumSettings.Periode (189), which is a settings key.
    ''' </summary>
    Public Enum EnumDashboardPeriode
        Tahun = 1
        Bulan = 2
        Periode = 3
    End Enum

    ''' <summary>
    ''' FilterByBoth (4) is its own value, not FilterByDetails (2) plus FilterByType (3).
    ''' EnumFilterReportMethods below puts Both at 4 in the same way.
    ''' </summary>
    Public Enum EnumFilterAccountMethods As Byte
        NoFilter = 1
        FilterByDetails = 2
        FilterByType = 3
        FilterByBoth = 4
    End Enum
    ''' <summary>
    ''' Shares 1 to 3 with EnumFilterReportMethods (NoFilter, FilterByDetails, FilterByCategory) but
    ''' has no fourth member. A report value of 4 (Both) converted here is undefined.
    ''' </summary>
    Public Enum EnumFilterMethods As Byte
        NoFilter = 1
        FilterByDetails = 2
        FilterByCategory = 3
    End Enum
    Public Enum EnumFilterReportMethods As Byte
        NoFilter = 1
        FilterByDetails = 2
        FilterByCategory = 3
        Both = 4
    End Enum

    ''' <summary>
    ''' Only All carries an explicit number, and each later member takes the previous value plus
    ''' one. So KasBank is 1, AktivaTetap is 5 and AllFromRoleAccount is 18. Inserting, removing or
    ''' reordering a member renumbers every member after it.
    ''' </summary>
    Public Enum EnumAccountType As Byte
        All = 0
        KasBank

        AkunPiutang

        ''' <summary>
        ''' Counting on from All = 0, Persediaan is 3 and AktivaLancarLainnya is 4.
        ''' </summary>
        Persediaan

        'Biaya Dibayar Dimuka/Piutang Karyawan
        AktivaLancarLainnya

        AktivaTetap

        AkumulasiPenyusutan

        AktivaLainnya

        ''' <summary>
        ''' AkunHutang is 8, and HutangDagang aliases it. HutangLancarLainnya (9) and
        ''' HutangJangkaPanjang (10) follow, with KewajibanLancarLainnya and KewajibanJangkaPanjang
        ''' as their aliases.
        ''' </summary>
        AkunHutang

        HutangLancarLainnya

        HutangJangkaPanjang

        ''' <summary>
        ''' Ekuitas is 11, and the members after it continue: Pendapatan 12, HPP 13, Beban 14,
        ''' BebanLainLain 15.
        ''' </summary>
        Ekuitas

        Pendapatan

        HPP

        Beban

        BebanLainLain

        ''' <summary>
        ''' PendapatanLainLain is 16, the last account kind counted from All. Inserting a line
        ''' anywhere above shifts it and every counted member after it.
        ''' </summary>
        PendapatanLainLain

        ''' <summary>
        ''' AllWithNoParent is 17 and AllFromRoleAccount is 18 only because they come after the
        ''' sixteen account kinds. A new account kind must go after them, or both values shift.
        ''' </summary>
        AllWithNoParent

        AllFromRoleAccount

        ' Names the callers use for the members above
        AccountWithNoParent = AllWithNoParent
        ''' <summary>
        ''' AccountWithNoParent and NoParent both equal AllWithNoParent, so each of them is 17.
        ''' </summary>
        NoParent = AllWithNoParent
        ''' <summary>
        ''' Cash, CashAndBank and KasDanBank all equal KasBank, so each of them is 1.
        ''' </summary>
        Cash = KasBank
        CashAndBank = KasBank
        KasDanBank = KasBank
        Piutang = AkunPiutang
        HutangDagang = AkunHutang
        AkumulasiPenyusutanAktivaTetap = AkumulasiPenyusutan
        KewajibanLancarLainnya = HutangLancarLainnya
        KewajibanJangkaPanjang = HutangJangkaPanjang
        ''' <summary>
        ''' The explicit numbers from 19 stay fixed even if the counted members above move.
        ''' Inserting a new account kind above AllWithNoParent would push AllFromRoleAccount to 19,
        ''' where it would equal BiayaTransportasi.
        ''' </summary>
        BiayaTransportasi = 19
        DiskonPembelianDalamKota = 20
        Other = 21
        PembelianBarang = 22
        PembelianDalamKota = 23
        ReturBarang = 24
        ' No account type row holds these two; the forms name them, nothing gives them a number.
        Account = 25
        Laporan_Laba_Rugi = 26
    End Enum

    ''' <summary>
    ''' The settings key EnumSettings.DiskonMemberValidFor is 127, a separate number space from the
    ''' 1 and 2 defined here.
    ''' </summary>
    Public Enum EnumDiskonMemberValidFor As Byte
        AllitemIncludingProductDiskon = 1
        AllitemNotIncludingProductDiskon = 2
    End Enum

    ''' <summary>
    ''' The EnumEFakturPajakMasukDocumentType list below shares FakturPajak = 1 and DokumenLain = 2.
    ''' DiGunggung differs: it is 4 here and 6 there, so values do not carry over between the two
    ''' enums.
    ''' </summary>
    Public Enum EnumEFakturPajakKeluarDocumentType As Byte
        FakturPajak = 1
        DokumenLain = 2
        Eksport = 3
        DiGunggung = 4
    End Enum
    ''' <summary>
    ''' PIBDanSPP is 3, PIB 4 and SPP 5. PIBDanSPP is a value of its own and not a combination of
    ''' PIB and SPP, which would sum to 9.
    ''' </summary>
    Public Enum EnumEFakturPajakMasukDocumentType As Byte
        FakturPajak = 1
        DokumenLain = 2
        PIBDanSPP = 3
        PIB = 4
        SPP = 5
        DiGunggung = 6
    End Enum

    ''' <summary>
    ''' Six values 1 to 6 share one number space. Diaudit and TidakDiaudit (1, 2) and the members
    ''' from 3 to 6 are alternatives, so one field of this type holds exactly one of the six.
    ''' </summary>
    Public Enum EnumSPTTahunanPemeriksa As Byte
        Diaudit = 1
        TidakDiaudit = 2
        WajarTanpaPengecualian = 3
        WajarDngnPengecualian = 4
        OpiniTdakWajar = 5
        TidakAdaOpini = 6
    End Enum

    ''' <summary>
    ''' As Byte holds up to 255, and members here run from 1 to 35.
    ''' </summary>
    Public Enum EnumInvoiceTemplateType As Byte
        Sales = 1
        Purchase = 2
        SalesReturn = 3
        PurchaseReturn = 4
        Production = 5
        ServiceWorkOrder = 6
        SalesDO = 7
        ''' <summary>
        ''' EnumEFakturPajakKeluarDocumentType.FakturPajak is 1, so this template number 8 is not a
        ''' document type number and cannot be cast across.
        ''' </summary>
        FakturPajak = 8
        CustomerDP = 9
        SalesQuotation = 10
        SalesOrder = 11
        DeliveryOrder = 12
        Shipping = 13
        CustomerPayment = 14
        InstallmentCustomerPayment = 15
        PurchaseRequisition = 16
        PurchaseOrder = 17
        ReceivedItem = 18
        Receiving = 19
        SupplierPayment = 20
        SupplierDP = 21
        OtherDeposit = 22
        OtherPayment = 23
        Journal = 24
        ItemTransferIn = 25
        ItemTransferOut = 26
        Adjustment = 27
        BillOfMaterial = 28
        WorkOrder = 29
        WorkOrderFormula = 30
        WorkOrderMaterial = 31
        MaterialRelease = 32
        MaterialResult = 33
        SWOItemOut = 34
        Ticket = 35
        ' Names the callers use for the members above
        PenjualanInvoice = Sales
        ReturnPembelian = PurchaseReturn
        Produksi = Production
        ''' <summary>
        ''' PesananPenjualanProyek equals ServiceWorkOrder (6), so selecting it chooses the same
        ''' template as ServiceWorkOrder.
        ''' </summary>
        PesananPenjualanProyek = ServiceWorkOrder
        PengirimanPenjualanInvoice = SalesDO
        Customer_DP = CustomerDP
        ''' <summary>
        ''' PenjualanLangsung equals DeliveryOrder (12), not SalesDO (7). PengirimanPenjualanInvoice
        ''' is the alias of SalesDO.
        ''' </summary>
        PenjualanLangsung = DeliveryOrder
        ShippingCost = Shipping
        CustomerPaymentInstallment = InstallmentCustomerPayment
        ReceiveItem = ReceivedItem
        BOM = BillOfMaterial
        WO = WorkOrder
        ''' <summary>
        ''' ResultMaterial is 30 (WorkOrderFormula), while ProduksiHasil is 33 (MaterialResult). The
        ''' two similar names select different templates.
        ''' </summary>
        ResultMaterial = WorkOrderFormula
        MaterialIssued = WorkOrderMaterial
        ReleaseMaterial = MaterialRelease
        ProduksiHasil = MaterialResult
        SWOPROSES = SWOItemOut
        TICKETING = Ticket
    End Enum
    ''' <summary>
    ''' Warning 1, CannotSave 2, Authorization 3. EnumOtherSetting.OverPlafonTypeNo is key 1, a
    ''' separate number from these values.
    ''' </summary>
    Public Enum EnumOverPlavonType
        Warning = 1
        CannotSave = 2
        Authorization = 3
    End Enum

    ''' <summary>
    ''' Integer-based keys 1 to 9. The Authority members take 3 to 9 in the order purchase order,
    ''' purchase, purchase return, sales quotation, sales order, sales, sales return.
    ''' </summary>
    Public Enum EnumOtherSetting
        OverPlafonTypeNo = 1
        MaxPlafonAuthentication = 2
        AuthorityPO = 3
        AuthorityPurchase = 4
        AuthorityPurchaseReturn = 5
        AuthoritySalesQuotation = 6
        AuthoritySalesOrder = 7
        AuthoritySales = 8
        AuthoritySalesReturn = 9
    End Enum


    ''' <summary>
    ''' Purchase (3) and Sales (4) match EnumSource by number, but the rest do not. SupplierPayment,
    ''' for example, is 6 here and 10 in EnumSource.
    ''' </summary>
    Public Enum EnumTabSource
        Customer = 1
        Supplier = 2
        Purchase = 3
        Sales = 4
        ProductInventory = 5
        SupplierPayment = 6
        CustomerPayment = 7
        PurchaseReturn = 8
        SalesReturn = 9
        ProductNonInventory = 10
        ProductService = 11
        ' Names the callers use for the members above
        CustomerInTransaksi = Customer
        SupplierInTransaksi = Supplier
        PenerimaanBarang = Purchase
        Penjualan = Sales
        Barang = ProductInventory
        PembayaranHutang = SupplierPayment
        PembayaranPiutang = CustomerPayment
        ReturnPembelian = PurchaseReturn
        ReturnPenjualan = SalesReturn
        ''' <summary>
        ''' BarangInJual is 12 and BarangInBeli 13 here, while EnumProductType has BarangInJual 18
        ''' and BarangInBeli 17. Barang is likewise 5 here but 1 in EnumProductType.
        ''' </summary>
        BarangInJual = 12
        BarangInBeli = 13
    End Enum

    ''' <summary>
    ''' User is 1 and UserSource 2. EnumSource.User is 91, so the same name carries a different
    ''' number there.
    ''' </summary>
    Public Enum EnumNewSourceType As Byte
        User = 1
        UserSource = 2
    End Enum

    ''' <summary>
    ''' Integer-based, with numbers 1 to 11. Reordering the lines keeps each value because every
    ''' member is numbered explicitly.
    ''' </summary>
    Public Enum EnumActionType
        Login = 1
        LogOut = 2
        Insert = 3
        Update = 4
        Delete = 5
        UbahSetting = 6
        UbahPassword = 7
        Authorize = 8
        LoginFailed = 9
        DeleteUserLog = 10
        ResendPassword = 11
        ''' <summary>
        ''' StockOpname is 12, past the 1 to 11 run. AddToCart below has no number of its own and
        ''' takes 13.
        ''' </summary>
        StockOpname = 12
        ' Named by their callers; numbered after the members above.
        AddToCart
        ''' <summary>
        ''' Deleted (15) is a separate value from Delete (5). Both names exist with different
        ''' numbers and do not compare equal.
        ''' </summary>
        Deleted = 15
        Import
        Reconciled
        Transaction
        ' Names the callers use for the members above
        Edit = Update
        Created = Insert
    End Enum

    ''' <summary>
    ''' As Byte caps members at 255. The highest value here is JobType = 124, which leaves 131 more
    ''' values before the type has to widen.
    ''' </summary>
    Public Enum EnumSource As Byte
        AdjPlus = 1
        AdjMin = 2
        Purchase = 3
        Sales = 4
        PurchaseReturn = 5
        SalesReturn = 6
        JournalVoucher = 7
        OtherPayment = 8
        OtherDeposit = 9
        SupplierPayment = 10
        CustomerPayment = 11
        ''' <summary>
        ''' ReceiveItem further down is declared as RI, so both names are 12.
        ''' </summary>
        RI = 12
        PurchaseDP = 13
        SalesDP = 14
        DeliveryOrder = 15
        FA = 16
        Recurring = 17
        ItemTransferIn = 18
        ItemTransferOut = 19
        Production = 20
        MaterialRelease = 21
        MaterialResult = 22
        OpeningBalance = 23
        LotterySchedule = 24
        Ticket = 25
        TicketRespon = 26
        SalesQuotation = 27
        SalesOrder = 28
        Shipping = 29
        ServiceWorkOrder = 30
        TechnicianFieldReport = 31
        PurchaseOrder = 32
        ServiceWorkOrderConfirmation = 33
        ''' <summary>
        ''' ProDocPosSales below takes its value from this member, 34.
        ''' </summary>
        POSSales = 34
        Inventory = 35
        Supplier = 36
        Customer = 37
        NonInventory = 38
        Services = 39
        ProductGroup = 40
        AdvanceReport = 41
        ChangeSN = 42
        CheckIn = 43
        LotteryWinner = 44
        Lottery = 45
        TableReservation = 46
        SalesmanAttendence = 47
        Queue = 48
        RejectReason = 49
        CurrentQueue = 50
        Salesman = 51
        Attribute = 52
        AssetType = 53
        Budget = 54
        Collector = 55
        HistoryPoint = 56
        SalesTeam = 57
        Warehouse = 58
        Tax = 59
        Term = 60
        Shipment = 61
        CustomerType = 62
        TransactionPointType = 63
        PaymentMethode = 64
        SupplierType = 65
        ProspectiveCustomer = 66
        Contact = 67
        Group = 68
        CostCenter = 69
        Currency = 70
        TicketDepartment = 71
        VoucherType = 72
        TicketCategory = 73
        Category = 74
        ConvertionCost = 75
        ProductionDepartment = 76
        WorkOrder = 77
        BillOfMaterial = 78
        Product = 79
        SalesPriceSchedule = 80
        PurchasePriceSchedule = 81
        Account = 82
        ''' <summary>
        ''' Shipping2 (83) is a separate value from Shipping (29) and Shipment (61). Shippings2 is
        ''' the only alias of 83.
        ''' </summary>
        Shipping2 = 83
        Receiving = 84
        Receiving2 = 85
        WareHouseTransfer = 86
        POSVoucher = 87
        Printer = 88
        Prize = 89
        SalesVoucher = 90
        User = 91
        Role = 92
        ProductSerialNumber = 93
        PurchaseRequisition = 94
        RoomReservation = 95
        Promo = 96
        Room = 97
        Loker = 98
        FeedBack = 99
        Area = 100
        Template = 101
        Region = 102
        Branch = 103
        Country = 104
        Province = 105
        City = 106
        QueueDepartment = 107
        RoomStatus = 108
        LockerStatus = 109
        TherapystStatus = 110
        TableStatus = 111
        Technician = 112
        TechnicianType = 113
        Brand = 114
        POSRequestInfo = 115
        ServiceHistory = 116
        Therapyst = 117
        Table = 118
        News = 119
        JournalTemplate = 120
        EFaktur = 121
        SPTTahunan = 122
        TicketFavourite = 123
        JobType = 124
        ' Names the callers use for the members above, then the callers' members that none above stands for
        Service = Services
        PembelianAset = Purchase
        SupplierTabPage = Supplier
        ''' <summary>
        ''' The alias block adds Absensi 125, Desktop 126, List 127 and Voucher 128. The highest
        ''' value becomes 128, which leaves 127 more values in the Byte range.
        ''' </summary>
        Absensi = 125
        ''' <summary>
        ''' Adjustment, AdjustmentCredit and InventoryAdjustmentOut all equal AdjMin (2).
        ''' AdjustmmentIn, AdjustmentDebit and InventoryAdjustmentIn all equal AdjPlus (1).
        ''' </summary>
        Adjustment = AdjMin
        AdjustmmentIn = AdjPlus
        CustomerDownPayment = SalesDP
        Desktop = 126
        FixedAsset = FA
        FA_Normal = FA
        FixedAssetType = AssetType
        InventoryProduct = Inventory
        JadwalUndian = LotterySchedule
        List = 127
        LokerStatus = LockerStatus
        NonInventoryProduct = NonInventory
        PaymentMethod = PaymentMethode
        PemenangUndian = LotteryWinner
        ProductionHasil = MaterialResult
        ReceiveItem = RI
        Receivings2 = Receiving2
        ServiceItem = Services
        ServiceProduct = Services
        Shippings2 = Shipping2
        SPT = SPTTahunan
        SupplierDownPayment = PurchaseDP
        TicketReply = TicketRespon
        Undian = Lottery
        ''' <summary>
        ''' Voucher at 128 is separate from POSVoucher (87), SalesVoucher (90) and VoucherType (72).
        ''' </summary>
        Voucher = 128
        PurchaseRetur = PurchaseReturn
        AdjustmentDebit = AdjPlus
        AdjustmentCredit = AdjMin
        InventoryAdjustmentIn = AdjPlus
        InventoryAdjustmentOut = AdjMin
        ''' <summary>
        ''' NoSource is 0, the value an unassigned field of this type holds, so an unset source
        ''' reads as NoSource. It is declared last, but its value does not depend on its position.
        ''' </summary>
        NoSource = 0
    End Enum

    ''' <summary>
    ''' The same name carries different numbers in different enums. Sales is 3 here, 4 in EnumSource
    ''' and EnumTabSource, and 1 in EnumInvoiceTemplateType. Convert between these enums by name,
    ''' never by casting the number.
    ''' </summary>
    Public Enum EnumSelectStoreProcedure
        LoadAdjustment = 1
        Login = 2
        Sales = 3
        ServiceWorkOrder = 4
        Purchase = 5
        PurchaseOrder = 6
        RI = 7
        SalesOrder = 8
        DeliveryOrder = 9
        SalesQuotation = 10
        PurchaseRequisition = 11
        SalesReturn = 12
        PurchaseReturn = 13
        Shipping2 = 14
        Receiving2 = 15
        SupplierPayment = 16
        CustomerPayment = 17
        Production = 18
        BillOfMaterial = 19
        WorkOrder = 20
        MaterialRelease = 21
        MaterialResult = 22
        ''' <summary>
        ''' POSSales is the last base selector. None of the aliases after it adds a new number, so
        ''' 23 is the highest value in this enum.
        ''' </summary>
        POSSales = 23
        ' Names the callers use for the members above
        SalesLoad = POSSales
        SalesDetail = Sales
        ''' <summary>
        ''' SalesDetail and GetSalesForShippingDetail are both 3 (Sales), while SalesLoad is
        ''' POSSales (23).
        ''' </summary>
        GetSalesForShippingDetail = Sales
        spGetServiceWorkOrderItem = ServiceWorkOrder
        PurchaseLoadForOrderAndShipping = Shipping2
        SelectOpenPO = PurchaseOrder
        SelectExpandPurchaseOrderDetail = PurchaseOrder
        SelectExpandReceivedItemDetail = RI
        ''' <summary>
        ''' POReturn is 7, the RI selector, not PurchaseReturn (13).
        ''' </summary>
        POReturn = RI
        salesorderdetail = SalesOrder
        SpGetModifiedSOBasedOnDOData = SalesOrder
        LoadDeliveryOrder = DeliveryOrder
        DeliveryOrderDetail = DeliveryOrder
        SPSelectLoadSalesOrderBySQNo = SalesQuotation
        SelectSalesQuotationAndDetail = SalesQuotation
        SelectPurchaseRequisitionLoadDetail = PurchaseRequisition
        ReceivingEdit = Receiving2
        SpGetBillOfMaterialDetail = BillOfMaterial
    End Enum
    ''' <summary>
    ''' There is no As Byte here, so the underlying type is Integer. That is required because
    ''' members run up to 263, and As Byte would stop compiling at EFaktur = 256.
    ''' </summary>
    Public Enum EnumSelectInheritType
        CustomerInherit = 1
        SupplierInherit = 2
        ProductInherit = 3
        WarehouseItemInherit = 4
        UserInherit = 5
        WarehouseTransferInherit = 6
        PurchaseInherit = 7
        SalesInherit = 8
        SupplierPaymentInherit = 9
        CustomerPaymentInherit = 10
        AccountInherit = 11
        AccountHistoryInherit = 12
        OtherPaymentInherit = 13
        OtherDepositInherit = 14
        PurchaseOrderInherit = 15
        ReceivedItemInherit = 16
        SupplierDownPaymentInherit = 17
        CustomerDownPaymentInherit = 18
        SalesOrderInherit = 19
        DeliveryOrderInherit = 20
        PurchaseReturnInherit = 21
        SalesReturnInherit = 22
        FixedAssetInherit = 23
        ProductSerialNumberInherit = 24
        ProductSerialNumberWarehouseInherit = 25
        ReportInherit = 26
        OtherPaymentDetailInherit = 27
        OtherDepositDetailInherit = 28
        JournalVoucherDetailInherit = 29
        JournalVoucherInherit = 30
        PromoDetailInherit = 31
        SalesQuotationInherit = 32
        TableInherit = 33
        ItemTransferInInherit = 34
        ItemTransferOutInherit = 35
        AdjusmentDetailInherit = 36
        SalesmanInherit = 37
        SalesDetailInherit = 38
        PurchaseDetailInherit = 39
        POSSalesInherit = 40
        HistoryPointInherit = 41
        AdjustmentInherit = 42
        SupplierPaymentDetailInehrit = 43
        CustomerPaymentDetailInehrit = 44
        ServiceInherit = 45
        SalesReturnDetailInherit = 46
        ReceivedItemDetailInherit = 47
        PurchaseReturnDetailInherit = 48
        DeliveryOrderDetailInherit = 49
        ShippingInherit = 50
        ServiceHistoryInherit = 51
        POSSalesDetailInherit = 52
        ItemTransferOutDetailInherit = 53
        UserLogInherit = 54
        AccountBalance = 55
        ContactInherit = 56
        MessageInherit = 57
        ContactGroupInherit = 58
        VoucherSalesInherit = 59
        SalesVoucherInherit = 60
        SalesVoucherDetailInherit = 61
        AccountHistoryGroup = 62
        SPAQuery = 63
        KarokeQuery = 64
        LabaRugiProdukQuery = 65
        LabaRugiGudangQuery = 66
        LabaRugiFakturQuery = 67
        LabaRugiSalesmanQuery = 68
        LabaRugiRegionQuery = 69
        LabaRugiCustomerQuery = 70
        COGSAvgInherit = 71
        ReceivingInherit = 72
        FifoHistory = 73
        LabaRugiFifoCustomerQuery = 74
        LabaRugiFifoSalesmanQuery = 75
        LabaRugiFifoSalesQuery = 76
        LabaRugiFifoproductQuery = 77
        LabaRugiFifoWarehouseQuery = 78
        LabaRugiFifoRegionQuery = 79
        ProductDetailInherit = 80
        LabaRugiSNFaktur = 81
        LabaRugiSNCustomer = 82
        LabaRugiSNWarehouse = 83
        LabaRugiSNRegion = 84
        LabaRugiSNSalesman = 85
        LabaRugiSNProduct = 86
        LabaRugiSN = 87
        CustomReportInherit = 88
        LabaRugiBrandQuery = 89
        LabaRugiCustomerTypeQuery = 90
        LabaRugiCategoryQuery = 91
        LabaRugiSalesTeamQuery = 92
        LabaRugiFifoBrandQuery = 93
        LabaRugiFifoCategoryQuery = 94
        LabaRugiFifoCustomerTypeQuery = 95
        LabaRugiFifoSalesTeamQuery = 96
        LabaRugiSNBrandQuery = 97
        LabaRugiSNCategoryQuery = 98
        LabaRugiSNSalesTeamQuery = 99
        LabaRugiSNCustomerTypeQuery = 100
        PenjualanBySalesTeam = 101
        PurchaseSNView = 102
        SalesSNView = 103
        PurchaseReturnSNView = 104
        SalesReturnSNView = 105
        AdjustmentSNView = 106
        DOSNView = 107
        RISNView = 108
        LabaRugiFakturLunasAVGQuery = 109
        LabaRugiFakturLunasFIFOQuery = 110
        WarehouseTransferSNView = 111
        PaketMemberView = 112
        ConvertionCostView = 113
        BillofMaterialView = 114
        WorkOrderMaterialView = 115
        WorkOrderInherit = 116
        MaterialReleaseView = 117
        WorkOrderDetailView = 118
        WorkOrderView = 119
        MaterialReleaseInherit = 120
        MaterialResultView = 121
        MaterialResultInherit = 122
        BillofMaterialDetailInherit = 123
        MaterialReleaseSNView = 124
        MaterialResultSNView = 125
        WIPView = 126
        WIPInventorybyWorkOrder = 127
        WIPInventoryView = 128
        CostofGoodsManufacture = 129
        MaterialResourceSchedule = 130
        ProductionRequestSchedule = 131
        StandardAndActualCostView = 132
        ReleaseAndResultbyWorkOrderReport = 133
        ProductAndMaterialStatus = 134
        VariantProductionbyWO = 135
        VarianceofProduction = 136
        HargaPokokbyWODetail = 137
        HargaPokokbyProduction = 138
        ShippingView2 = 139
        ReceivingView2 = 140
        UserLogView = 141
        ShippingDetailView = 142
        Shipping2DetailView = 143
        UmurPiutangInherit = 144
        UmurPiutangDetailInherit = 145
        WarehouseTransferDetailView = 146
        ItemTransferInDetailView = 147
        ItemTransferInDetailSNView = 148
        ItemTransferOutDetailSNView = 149
        BranchView = 150
        PurchaseRequisitionView = 151
        SNHistoryView = 152
        PurchaseRequisitionDetailView = 153
        SalesQuotationDetailView = 154
        PurchaseOrderDetailView = 155
        SalesOrderDetailView = 156
        PajakKeluaranView = 157
        PajakMasukanView = 158
        RekapPajakMasukPajakKeluar = 159
        PriceListView = 160
        ConsolidateView = 161
        SalesmanView = 162
        CollectorView = 163
        CheckInInherit = 164
        KitchenView = 165
        RoomInherit = 166
        TherapystInherit = 167
        LokerView = 168
        FeedBackGroup = 169
        FeedBackView = 170
        LotteryInherit = 171
        POSSalesInherit2 = 172
        POSSalesProductInherit = 173
        ConsolidationProductPivot = 174
        PrizeInherit = 175
        LotteryWinnerInherit = 176
        LaporanGiroView = 177
        LaporanFeeMethodePembayaran = 178
        QueueInherit = 179
        TicketInherit = 180
        CategoryView = 181
        CustomerLogView = 182
        VoucherView = 183
        SalesPriceLevelInherit = 184
        CustomerPaymentDPinherit = 185
        ProspectiveCustomerInherit = 186
        SalesmanAttendanceInherit = 187
        ProductUnitInherit = 188
        QueueView = 189
        laporanPenjualanDetailGroupByProductView = 190
        TechnicianInherit = 191
        ServiceWorkOrderInherit = 192
        ServiceWorkOrderItemDetailInherit = 193
        TicketFromDepartmentInherit = 194
        TicketDepartmentToInherit = 195
        LaporanPembelianGroupBySupplierView = 196
        UserAttendanceInherit = 197
        POIInherit = 198
        POIDetailsInherit = 199
        TechnicianFieldReportInherit = 200
        POSTableView = 201
        POSMultiPaymentView = 202
        POSSalesView = 203
        POSSalesDetailView = 204
        TicketHistoryView = 205
        SOIndentItemView = 206
        ServiceWorkOrderHistoryView = 207
        SNInfoView = 208
        SupplierBankInherit = 209
        ProductLanguageInherit = 210
        ColumnReferencePivot = 211
        ProductionDepartmentInherit = 212
        ProductCombinationView = 213
        AdjustmentDetailCombinationView = 214
        PurchaseOrderDetailCombinationView = 215
        ReceivedItemDetailCombinationView = 216
        PurchaseDetailCombinationView = 217
        PurchaseReturnDetailCombinationView = 218
        ReceivingDetailCombinationView = 219
        SalesOrderCombinationView = 220
        DeliveryOrderDetailCombinationView = 221
        SalesDetailCombinationView = 222
        SalesReturnDetailCombinationView = 223
        ShippingDetailCombinationView = 224
        WarehouseTransferDetailCombinationView = 225
        ItemTransferOutDetailCombinationView = 226
        ItemTransferInDetailCombinationView = 227
        MaterialReleaseDetailCombinationView = 228
        MaterialResultDetailCombinationView = 229
        ProductionDetailCombinationsView = 230
        ProductionResultCombinationsView = 231
        WarehouseItemCombinationView = 232
        ServiceWorkOrderItemCombinationView = 233
        VoucherHistoryView = 234
        POSCombinationView = 235
        POSSalesDetailWithCombinationView = 236
        SalesDetailWithCombinationView = 237
        PurchaseDetailWithCombinationView = 238
        RoleView = 239
        POSalesSNView = 240
        POSNView = 241
        SalesOrderSNView = 242
        ProductionDetailAndResultView = 243
        ProductionDetailAndResultSNView = 244
        DistinctCombinationNameView = 245
        ProductCombinationPivot = 246
        QueueCurrentInherit = 247
        LaporanRekapStockCOGSInherit = 248
        LaporanRekapStockFIFOInherit = 249
        CustomerTypeInherit = 250
        ServiceWorkOrderConfirmationInherit = 251
        PivotQtyGudang = 252
        SalesPriceScheduleInherit = 253
        PurchasePriceScheduleInherit = 254
        ChangeSNDetailInherit = 255
        EFaktur = 256
        SPTTahunan = 257
        DashboardSales = 258
        SelisihPerubahanStatus = 259
        News = 260
        TicketSelfTicket = 261
        TicketSelfTicketCount = 262
        ''' <summary>
        ''' This is the last explicit number in the base run. The members after it take 264 upward
        ''' by counting.
        ''' </summary>
        LabaRugiBranchQuery = 263
        ' Named by their callers; numbered after the members above.
        AccLedger
        AdjustmentDetailCombination
        DeliveryAdjustmentInApproval
        DeliveryAdjustmentOutApproval
        DeliveryCancelApproval
        DeliveryMutationInApproval
        DeliveryMutationOutApproval
        DeliveryOrderApproval
        DeliveryOrderDetailCombination
        DeliveryOutApproval
        DeliveryPeminjamanApproval
        DeliveryPeminjamanReturApproval
        DeliveryReturApproval
        FINCustomerStatementOfAccount
        FinanceConfirmation
        FinancePayableInheritTicket
        FinanceReceivableInheritSO
        FinanceReceivableInheritTicket
        INJOUROrderPosting
        INJournalPosting
        MaterialReleaseDetailCombination
        MaterialResultDetailCombination
        POSCombinations
        POSCustomerCombinations
        POSMOP
        POSReportDetails
        POSSerialCombinations
        ProductCombinations
        ProductionDetailCombination
        ProductionResultCombination
        ProductionSerialCombinations
        Promotion
        Prozess
        ProzessDetail
        PurchaseBalance
        PurchaseOrderApproval
        PurchaseOrderDetailCombination
        PurchaseRequestApproval
        PurchaseReturnDetailCombination
        REPORT_SALES
        REPORT_SALESREVENUE
        ReceiveAdjustmentInApproval
        ReceiveAdjustmentOutApproval
        ReceiveItemApproval
        ReceiveItemCancelApproval
        ReceiveMutationInApproval
        ReceiveMutationOutApproval
        ReceivePeminjamanApproval
        ReceivePeminjamanReturApproval
        ReceiveReturApproval
        ReceiveWorkOrder
        ReceivedItemDetailCombination
        SalesApproval
        SalesInvoiceApproval
        SalesOrderApproval
        SalesOrderDetailCombination
        SalesReturnDetailCombination
        SingleDoc
        StatementPurchaseOrderDetail
        StatusAddedRemoved
        Stock
        StockNo
        SubBalance
        SubtotalAcc
        UnknownLanguage
        WOBalance
        WarehouseCombinations
        WarehouseReportDetails
        WarehouseSubtitution
        ' Named by their callers; numbered after the members above.
        SelectCustomerPaymentDP
        SelectCustomerPaymentData
        ' Named by their callers; numbered after the members above.
        LaporanKomisiSalesman
        ' Names the callers use for the members above (the advance report's date filter names each
        ' query it offers by the report it stands for, the query carrying the date column it filters
        ' on), then the callers' members that none above stands for
        PurchaseReturnDetail = PurchaseReturnDetailInherit
        ReleaseAndResultbyWorkOrder = ReleaseAndResultbyWorkOrderReport
        SalesReturnDetail = SalesReturnDetailInherit
        WorkOrder = WorkOrderInherit
        ''' <summary>
        ''' If one more counted member were added above, LaporanKomisiSalesman would move to 336 and
        ''' compare equal to ARAP.
        ''' </summary>
        ARAP = 336
        ''' <summary>
        ''' No member takes 337. BailoutTicketListing is an alias of TicketInherit (180), and
        ''' BalanceSheet is 338.
        ''' </summary>
        BailoutTicketListing = TicketInherit
        BalanceSheet = 338
        Billing = SalesInherit
        BOP = ItemTransferOutDetailInherit
        CapitalListing = AdjustmentInherit
        CashExpense = 342
        CashExpenseListing = AdjusmentDetailInherit
        CashierDepositListing = ItemTransferOutDetailInherit
        CashierRegisterListing = CheckInInherit
        CashPurchase = 346
        ChangeSNListing = 347
        ChequeListing = ConsolidateView
        ConsignmentInListing = 349
        ConsignmentOutListing = MaterialReleaseInherit
        ConsignmentReturnListing = MaterialReleaseInherit
        CostOfGoodManufacturing = CostofGoodsManufacture
        CreditNoteExtractListing = SupplierDownPaymentInherit
        CreditNoteListing = 354
        CustomerInfo = 355
        CustomerPaymentListing = AdjusmentDetailInherit
        CustomerPointBalance = 357
        CustomerServiceTypeBalance = ServiceWorkOrderInherit
        CustomerServiceTypeHistoryListing = ServiceWorkOrderHistoryView
        DecisionQuotationListing = ShippingInherit
        Delivery = DeliveryOrderDetailInherit
        DeliveryReceived = DeliveryOrderDetailInherit
        DepositListing = OtherDepositInherit
        EmployeeAccessoriesListing = SalesPriceScheduleInherit
        EmployeeInfoListing = PurchasePriceScheduleInherit
        ExpenseOutstanding = 366
        GoodsReceivedAnalysis = 367
        GoodsReceivedBySupplier = ReceivedItemInherit
        GoodsReceivedDetail = ReceivedItemDetailInherit
        GoodsReceivedListing = 370
        ''' <summary>
        ''' Inventory here is 6, the WarehouseTransferInherit number, unlike EnumSource.Inventory
        ''' (35).
        ''' </summary>
        Inventory = WarehouseTransferInherit
        ItemAdjustmentListing = MaterialReleaseView
        ItemTransferInListing = 373
        ItemTransferInTransit = 374
        ItemTransferListing = ItemTransferOutInherit
        ItemTransferOutListing = MaterialReleaseInherit
        JournalHPP = JournalVoucherInherit
        JournalInventory = JournalVoucherDetailInherit
        JournalLabaRugiReportBrand = LabaRugiBrandQuery
        JournalLabaRugiReportBySales = LabaRugiCustomerQuery
        LaporanPembelianGroupBySupplier = 381
        LogApprovalListing = 382
        MaterialRequestPPB = ItemTransferInInherit
        MessageLogListing = MessageInherit
        OnTimeEffectiveListing = SalesPriceScheduleInherit
        OrderAcceptance = SalesOrderDetailView
        OrderAgeingDetail = SalesOrderDetailView
        OrderRequirement = PurchaseOrderDetailView
        OutstandingDownPayment = CustomerDownPaymentInherit
        PajakKeluaranListTahunan = 390
        PajakMasukanListTahunan = 391
        PartInfo = DeliveryOrderInherit
        PartServiceListing = 393
        PaymentListing = OtherPaymentInherit
        PaymentVoucherListing = SupplierPaymentInherit
        PBListing = 396
        PenjualanDetailGroupByProduct = 397
        PIPH = POSSalesDetailInherit
        PIPR = ItemTransferOutDetailSNView
        PointBalance = CustomerPaymentInherit
        PointHistoryListing = 401
        PointMutationByMoney = SalesOrderInherit
        PointMutationByPurchasing = VoucherView
        PointMutationReport = 404
        PointPurchaseHistoryListing = CustomerPaymentDetailInehrit
        PointSource = TechnicianFieldReportInherit
        PointUsageListing = 407
        ProductConsolidation = 408
        ProductInfo = ServiceHistoryInherit
        ''' <summary>
        ''' Production is its own value, 410, unrelated to EnumSelectStoreProcedure.Production (18).
        ''' </summary>
        Production = 410
        ProductionListing = ProductionDetailAndResultView
        ProductionPerformance = ProductionDetailAndResultView
        ProductionPlanListing = 413
        ProductionRequest = WorkOrderView
        ProductionResultListing = MaterialResultInherit
        ProductionReturnListing = ProductionDetailAndResultView
        ProductionSummary = HargaPokokbyProduction
        ProductSalesListing = 418
        ProductStock = SalesDetailInherit
        ProfitLossByBranch = LabaRugiBranchQuery
        ProfitLossByBrand = LabaRugiBrandQuery
        ProfitLossByCategory = LabaRugiCategoryQuery
        ProfitLossByCustomer = LabaRugiCustomerQuery
        ProfitLossByCustomerType = LabaRugiCustomerTypeQuery
        ProfitLossByProduct = LabaRugiProdukQuery
        ProfitLossByRegion = LabaRugiRegionQuery
        ''' <summary>
        ''' ProfitLossBySalesCustomerType and ProfitLossByCustomerType both equal
        ''' LabaRugiCustomerTypeQuery (90), so they select the same query.
        ''' </summary>
        ProfitLossBySalesCustomerType = LabaRugiCustomerTypeQuery
        ProfitLossBySalesman = LabaRugiSalesmanQuery
        ProfitLossBySalesTeam = LabaRugiSalesTeamQuery
        ProfitLossByWarehouse = LabaRugiGudangQuery
        ProfitLossJournal = LabaRugiFakturQuery
        ProfitLossJournalCategory = LabaRugiCategoryQuery
        ProfitLossJournalLunasAVG = LabaRugiFakturLunasAVGQuery
        ProfitLossJournalLunasFIFO = LabaRugiFakturLunasFIFOQuery
        ProfitLossJournalProduct = LabaRugiProdukQuery
        ProfitLossJournalRegion = LabaRugiRegionQuery
        ProfitLossJournalSales = LabaRugiSalesmanQuery
        ProfitLossJournalSalesTeam = LabaRugiSalesTeamQuery
        ProfitLossJournalWarehouse = LabaRugiGudangQuery
        ''' <summary>
        ''' ProfitLossLunasFIFO and ProfitLossJournalLunasFIFO both equal
        ''' LabaRugiFakturLunasFIFOQuery (110).
        ''' </summary>
        ProfitLossLunasFIFO = LabaRugiFakturLunasFIFOQuery
        Promo = 441
        PromotionInfo = PromoDetailInherit
        PurchaseAnalysis = PurchaseInherit
        PurchaseAnalysisByItem = PurchaseDetailInherit
        PurchaseAnalysisBySupplier = PurchaseDetailInherit
        PurchaseDiscountListing = 446
        PurchaseHistoryListing = PurchaseInherit
        PurchaseOrderAnalysis = PurchaseOrderInherit
        PurchaseOrderDetail = PurchaseOrderDetailView
        PurchaseOrderListing = AccountHistoryInherit
        PurchaseOrderOutstanding = PurchaseOrderDetailView
        PurchaseRequest = ItemTransferOutDetailSNView
        PurchaseReturnAnalysis = PurchaseReturnDetailInherit
        PurchaseReturnAnalysisByItem = PurchaseReturnDetailInherit
        PurchaseReturnAnalysisBySupplier = PurchaseReturnInherit
        PurchaseReturnListing = DeliveryOrderDetailInherit
        QueueHistoryListing = QueueView
        QueueListing = QueueView
        QueueSummary = QueueCurrentInherit
        QuotationAnalysis = SalesQuotationInherit
        QuotationListing = SalesQuotationInherit
        RecurringSalesListing = PaketMemberView
        RekapPajakListTahunan = RekapPajakMasukPajakKeluar
        RekapPersediaanByUnit = LaporanRekapStockCOGSInherit
        RekapPersediaanListingGroupByProduct = LaporanRekapStockCOGSInherit
        ReleaseOrderListing = AdjusmentDetailInherit
        RequestQuotationListing = ShippingDetailView
        RequisitionListing = PurchaseRequisitionView
        RequisitionOutstanding = PurchaseRequisitionDetailView
        ResultAnalysis = 470
        ResultDetailListing = MaterialResultView
        SalesBillingListing = SalesDetailInherit
        SalesDeliveryListing = OtherDepositInherit
        SalesDetailBrand = SalesDetailInherit
        SalesDetailCategory = SalesDetailInherit
        SalesDetailCustomer = SalesDetailInherit
        SalesDetailProduct = SalesDetailInherit
        SalesDetailProductHistory = SalesDetailInherit
        SalesDetailRevenue = ItemTransferOutDetailSNView
        SalesDetailSalesman = 480
        SalesInvoice = 481
        SalesMonitoring = ItemTransferOutDetailInherit
        SalesOrderAnalysis = SalesOrderDetailView
        SalesOrderListing = ShippingDetailView
        SalesOrderOutstanding = SalesOrderInherit
        SalesReturnAnalysis = 486
        SalesReturnAnalysisByCustomer = SalesReturnInherit
        SalesReturnAnalysisByItem = SalesReturnDetailInherit
        SalesReturnDeliveryListing = OtherPaymentInherit
        SalesReturnListing = 490
        SalesTargetProjection = SalesDetailInherit
        SalesVisitListing = SalesmanAttendanceInherit
        ScheduleProductionItem = 493
        SellingRequestListing = ShippingInherit
        ServiceBalance = VoucherView
        ServiceFieldReportListing = ServiceHistoryInherit
        ServiceHistoryListing = 497
        ServiceInfoListing = 498
        ServiceVehicleBalance = 499
        ServiceVehicleHistoryListing = 500
        ServiceVehicleListing = UserLogView
        ServiceWorkOrderListing = 502
        ShippingListing = ShippingInherit
        SNBilling = SalesSNView
        SNKardex = SalesSNView
        SNProfitLoss = LabaRugiSN
        SNProfitLossByBrand = LabaRugiSNBrandQuery
        SNProfitLossByCategory = LabaRugiSNCategoryQuery
        SNProfitLossByCustomer = LabaRugiSNCustomer
        SNProfitLossByCustomerType = LabaRugiSNCustomerTypeQuery
        SNProfitLossByFaktur = LabaRugiSNFaktur
        SNProfitLossByProduct = LabaRugiSNProduct
        SNProfitLossByRegion = LabaRugiSNRegion
        SNProfitLossBySalesman = LabaRugiSNSalesman
        SNProfitLossBySalesTeam = LabaRugiSNSalesTeamQuery
        SNProfitLossByWarehouse = LabaRugiSNWarehouse
        SNStockAging = SalesSNView
        SOSI = 518
        SOSO = 519
        SOSR = SalesDetailInherit
        SOSS = SalesInherit
        SPAOverCheckout = 522
        StandardAndActualCostReport = StandardAndActualCostView
        StockAgingListing = SalesDetailInherit
        StockOpnameListing = AccountHistoryInherit
        SupplierPointBalance = 526
        SupplierPointHistoryListing = SupplierPaymentDetailInehrit
        TermPayable = HistoryPointInherit
        TermReceivable = 529
        TransferIndentRequest = ItemTransferOutDetailSNView
        TrialBalance = 531
        UnClosedServiceBalance = 532
        UserLogListing = UserLogView
        VarianceProductionReport = VarianceofProduction
        VehicleInfoListing = AccountHistoryInherit
        VehiclePaymentListing = PurchaseDetailInherit
        VehiclePaymentStatus = AccountHistoryInherit
        VehicleServiceSPKListing = SalesInherit
        WarehouseMutationAccumulation = 539
        WarehouseTransferInListing = WarehouseTransferDetailView
        WarehouseTransferInTransit = WarehouseTransferDetailView
        WarehouseTransferOutListing = WarehouseTransferDetailView
        WIPReport = WIPView
        WorkOrderDetail = 544
        WorkOrderResultListing = MaterialResultInherit
        ' Named by their callers; numbered after the members above.
        REPORT_COGS_AVERAGE = 546
        REPORT_COGS_FIFO_LIFO
        REPORT_SALES_DETAIL_PAYMENT_DP
        REPORT_SALES_TOTAL_PAYMENT
        SalesmanCommission
        SelectAccount
        SelectSPTTahunan
        SelectWarehouseItemData
        ' The daily check-in and check-out lists CheckInOutTabPage shows
        SelectCheckInDaily
        SelectCheckOutDaily
    End Enum

    ''' <summary>
    ''' Fix 1, ByKM 2, Both 3, Formula 4. Both is its own value, not Fix plus ByKM as flags, and
    ''' EnumSettings.DeliveryCostType (112) is a settings key, not one of these values.
    ''' </summary>
    Public Enum DeliveryCostType As Byte
        Fix = 1
        ByKM = 2
        Both = 3
        Formula = 4
    End Enum


    ''' <summary>
    ''' EnumFilterJVMethod repeats these numbers member for member, but the two are separate types.
    ''' Converting one into the other by number keeps the meaning only while both lists stay
    ''' identical.
    ''' </summary>
    Enum EnumFilterSalesMethod
        Defaults = 1
        CreatedBy = 2
        Branch = 3
    End Enum

    ''' <summary>
    ''' Keep the values aligned with EnumFilterSalesMethod: Defaults = 1, CreatedBy = 2, Branch = 3.
    ''' </summary>
    Enum EnumFilterJVMethod
        Defaults = 1
        CreatedBy = 2
        Branch = 3
    End Enum

    ''' <summary>
    ''' AllItemsAndEachItems (2) is a value of its own between AllItems (1) and EachItem (3), not a
    ''' combination of the two.
    ''' </summary>
    Enum EnumPOSPrintTypes As Byte
        AllItems = 1
        AllItemsAndEachItems = 2
        EachItem = 3
    End Enum

    ''' <summary>
    ''' Five kinds 1 to 5 with no zero member. A field never assigned (0) is none of them.
    ''' </summary>
    Public Enum EnumPOSType
        POSRetail = 1
        POSCafe = 2
        POSSpa = 3
        POSKaroke = 4
        POSMember = 5
    End Enum

    ''' <summary>
    ''' Both (4) is not Member (2) plus HPNo (3), which would be 5. It stands alone as the fourth
    ''' choice.
    ''' </summary>
    Public Enum EnumPOSQueueType As Byte
        NoCheck = 1
        Member = 2
        HPNo = 3
        Both = 4
    End Enum

    ''' <summary>
    ''' NoVoid is the only member at 1. Values 2 to 4 are the remaining members, so a new status
    ''' appended at 5 keeps the existing numbers.
    ''' </summary>
    Enum EnumPOSSalesStatus As Byte
        NoVoid = 1
        ''' <summary>
        ''' Void, VoidOfMoveMenu and VoidOfJoinTable are 2 to 4, so the test value &gt; NoVoid is
        ''' true for all three void kinds and false only for NoVoid.
        ''' </summary>
        Void = 2
        VoidOfMoveMenu = 3
        VoidOfJoinTable = 4
    End Enum

    ''' <summary>
    ''' Seven statuses 1 to 7. Selesai is 1 here but 3 in EnumOrderStatus, and Batal is 4 here but 3
    ''' in EnumProductStatus.
    ''' </summary>
    Enum EnumPOSOrderStatus As Byte
        Selesai = 1
        DiPesan = 2
        DiAmbil = 3
        Batal = 4
        Dikirim = 5
        Portion = 6
        Treatment = 7
    End Enum


    ''' <summary>
    ''' Three history kinds 1 to 3. ItemHistoryAVG at 1 does not line up with EnumCOGSMethod.AVG,
    ''' which is 3.
    ''' </summary>
    Enum EnumItemHistoryType As Byte
        ItemHistoryAVG = 1
        ItemHistoryPurchase = 2
        ItemHistorySales = 3
    End Enum

    ''' <summary>
    ''' The numbers follow declaration order, not the order of the names' workflow. For example
    ''' Indent is 12 and comes after Finish (6), so comparing statuses with &lt; or &gt; does not
    ''' follow the workflow.
    ''' </summary>
    Public Enum EnumServiceWorkOrderStatus As Byte
        baru = 1
        Process = 2
        WaitingCUstomerInformation = 3
        OnProgress = 4
        Reject = 5
        Finish = 6
        Cancel = 7
        Calling = 8
        Called = 9
        Wasted = 10
        Preparing = 11
        ''' <summary>
        ''' EnumIndentStatus.Indent is 2, so this Indent (12) is a number in the service work order
        ''' status list and not an indent status.
        ''' </summary>
        Indent = 12
        ' The statuses Generate Faktur is offered on, under which the order keeps its invoice
        Closed_RepaidNo = Finish
        ''' <summary>
        ''' Closed_RepaidNo is Finish (6) and Closed_ReplacedNo is Cancel (7). A value of 6 or 7
        ''' prints as whichever of its names ToString picks.
        ''' </summary>
        Closed_ReplacedNo = Cancel
    End Enum

    ''' <summary>
    ''' Lines up number for number with EnumShowItemDetailType (default 1, weight 2, dimension 3,
    ''' both 4). Converting between the two by number keeps the meaning only while both orders
    ''' match.
    ''' </summary>
    Public Enum EnumSalesCalculationMethods As Byte
        UseDefault = 1
        UseQtyPriceWeight = 2
        UseQtyPriceDimension = 3
        UseQtyPriceDimensionWeight = 4
    End Enum

    ''' <summary>
    ''' Left fingers take 1 to 5 and right fingers take 6 to 10, in the same thumb-to-pinky order. A
    ''' right finger is its left counterpart plus 5, for example RightIndex 7 = LeftIndex 2 + 5.
    ''' Reordering either hand breaks that offset.
    ''' </summary>
    Enum EnumFingerNo
        LeftThumb = 1
        LeftIndex = 2
        LeftMiddle = 3
        LeftRing = 4
        LeftPingky = 5
        RightThumb = 6
        RightIndex = 7
        RightMiddle = 8
        RightRing = 9
        RightPingky = 10
    End Enum

    ''' <summary>
    ''' BothPasswordAndFinger is 3, which is also Password (1) plus Finger (2). The enum is not
    ''' marked as flags, so treat 3 as its own value and not as a bit combination.
    ''' </summary>
    Enum EnumLoginTypeNo As Byte
        Password = 1
        Finger = 2
        BothPasswordAndFinger = 3
    End Enum
    ''' <summary>
    ''' Query templates that GetXMLQuery builds further (pivot columns, combinations) or that the
    ''' member info reads; their IDs follow EnumSelectInheritType's in the same query table.
    ''' </summary>
    Public Enum QueryType
        ''' <summary>
        ''' QueryType starts at 1001 and counts up, GetPosSalesInfo 1002 through GetPackageTicket
        ''' 1010. EnumSelectInheritType reaches only 555, so the two ranges stay apart by number as
        ''' long as neither grows into the other.
        ''' </summary>
        GetPosSalesDetail = 1001
        GetPosSalesInfo
        GetSalesOrderList
        GetCombinations
        GetPosCombinations
        BrowseProduct
        BrowseSupplier
        CalculatedMaterialData
        CalculatedProductData
        GetPackageTicket
    End Enum

    ''' <summary>
    ''' The documents whose extra columns (ColumnReference.SourceNo) the browse and POS queries
    ''' pivot in.
    ''' </summary>
    Private Const ProDocPosSales As Integer = EnumSource.POSSales
    ''' <summary>
    ''' Holds 4, the EnumSource.Sales number, while ProDocPosSales above holds 34. Being Const, each
    ''' value is fixed at compile time from EnumSource, so renumbering EnumSource changes these
    ''' constants too.
    ''' </summary>
    Private Const ProDocSalesInvoice As Integer = EnumSource.Sales
    ''' <summary>
    ''' Holds 28, EnumSource.SalesOrder. ProDocProduct holds 79 and ProDocSupplier 36, both taken
    ''' from EnumSource.
    ''' </summary>
    Private Const ProDocDirectSales As Integer = EnumSource.SalesOrder
    Private Const ProDocProduct As Integer = EnumSource.Product
    Private Const ProDocSupplier As Integer = EnumSource.Supplier

    ''' <summary>
    ''' The state a point-history row is written with.
    ''' </summary>
    Public Enum RowState As Byte
        ''' <summary>
        ''' Active aliases this member, so a row written as Active and one written as Normal hold
        ''' the same value, 1.
        ''' </summary>
        Normal = 1
        ' The states PointForm writes a point row with: a new row as Normal, a row to send on sync after it
        Active = Normal
        ''' <summary>
        ''' ReadyToSync is 2, the only other state. A field never assigned (0) matches neither
        ''' Normal nor ReadyToSync.
        ''' </summary>
        ReadyToSync = 2
    End Enum

End Class
End Namespace
