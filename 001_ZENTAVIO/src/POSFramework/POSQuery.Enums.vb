' Adds four enums nested in the partial POSQuery class, covering business type, feedback rating,
' table layout templates and table piece types. Each starts at 1, so an unassigned variable of any
' of these types holds 0, which names no member.
Imports ZENTAVIO.AlriVio
Imports VB = Microsoft.VisualBasic

Namespace POSFramework
Partial Public Class POSQuery
    Inherits Query

    Public Enum ApplicationBusinessType As Integer
        Retail = 1
        Cafe
        Spa
        Karoke
    End Enum

    Public Enum EnumFeedbackType As Byte
        PUAS = 1
        TIDAKPUAS
    End Enum

    Public Enum EnumTableTemplate As Integer
        Table2kursi = 1
        Table3kursi
        Tablesegi4kursi
        Table6kursi
        Table4kursi
        Tablebulat2kursi
        Tablebulat4kursi
        Kasir1
        Kasir2
        Pembatas1
        Pembatas2
        Pintu
        Tangga
    End Enum

    Public Enum EnumTableType As Integer
        Table = 1
        Chair
        Sekat
        Cashier
        Door
        Tangga
    End Enum

End Class
End Namespace
