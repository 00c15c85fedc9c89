''' <summary>
''' The names the POS screens and the membership query give to kinds that Query's enums hold:
''' each is set to the member whose branch does the same work beside it.
''' </summary>
Partial Public Class ProductControlType
    ''' <summary>As LoadData: types 2 and 3 carry a serial list, type 6 a combination table.</summary>
    Public Const Serial As Byte = AlriVio.Query.EnumProductControlType.SNControl
    Public Const Lot As Byte = AlriVio.Query.EnumProductControlType.ExpControl
    Public Const OptionalLot As Byte = AlriVio.Query.EnumProductControlType.Combination
End Class

Namespace AlriVio
''' <summary>
''' The POS grid's kinds: a product whose quantity is typed (the one type UpdateRow leaves
''' editable) and a combination product.
''' </summary>
Public Class Glob
    Public Class BISEnum
        Public Enum ProductType As Byte
            ProductSeries = Query.EnumProductControlType.NoControl
            Combination = Query.EnumProductControlType.Combination
        End Enum
    End Class
End Class

''' <summary>
''' The debit side of a transfer of funds is a cash or bank account, the type the POS sale's bank
''' account is chosen from.
''' </summary>
Public Enum FundTransferType As Byte
    Debet = Query.EnumAccountType.KasBank
End Enum

''' <summary>
''' Direct sales are read through the sales select-inherit kind, which joins Sales with Customer.
''' </summary>
Public Class EnumTableInheritance
    Public Enum TableInheritanceMode
        SalesDirect = Query.EnumSelectInheritType.SalesInherit
    End Enum
End Class
End Namespace
