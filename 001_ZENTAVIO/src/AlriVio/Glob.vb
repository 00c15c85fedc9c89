Namespace AlriVio
''' <summary>
''' The kinds of product the POS sales grid tells apart by ProductControlTypeNo: a plain product
''' whose quantity is typed (the type UpdateRow leaves editable) and a combination product.
''' </summary>
Public Class Glob
    Public Class BISEnum
        Public Enum ProductType As Byte
            ProductSeries = Query.EnumProductControlType.NoControl
            Combination = Query.EnumProductControlType.Combination
        End Enum
    End Class
End Class
End Namespace
