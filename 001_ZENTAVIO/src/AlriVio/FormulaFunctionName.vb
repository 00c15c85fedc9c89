' Shared read-only strings that hold the call texts of formula functions. Each text is a name
' followed by parentheses with no arguments, except NULL, which has none. Because the fields are
' shared and read-only, every user of the class sees the same texts, and they cannot be reassigned
' after the type is initialised.
Imports CalcEngine
Imports IxroRel

Namespace AlriVio

    ''' <summary>
    ''' For several entries the field name and its text differ, for example GrandTotal holds
    ''' "MyGrandTotal()" and ItemTotal holds "MyitemTotal()". Any code that reads these fields gets
    ''' the text, not the field name.
    ''' </summary>
    Public Class FormulaFunctionName
        Public Shared ReadOnly GrandTotal As String = "MyGrandTotal()"
        Public Shared ReadOnly LabaRugiPerFaktur As String = "LabaRugiPerFaktur()"
        Public Shared ReadOnly TotalLabaRugi As String = "TotalLabaRugi()"
        Public Shared ReadOnly SubTotal As String = "SubTotal()"
        Public Shared ReadOnly TotalCustomerPayment As String = "TotalCustomerPayment()"
        Public Shared ReadOnly TotalValidCustomerPayment As String = "TotalValidCustomerPayment()"
        Public Shared ReadOnly Tax As String = "Tax()"
        Public Shared ReadOnly ItemNo As String = "ItemNo()"
        Public Shared ReadOnly ItemQty As String = "ItemQty()"
        Public Shared ReadOnly ItemCategoryNo As String = "ItemCategoryNo()"
        Public Shared ReadOnly ItemTotal As String = "MyitemTotal()"
        Public Shared ReadOnly Hari As String = "Hari()"
        Public Shared ReadOnly Jam As String = "Jam()"
        Public Shared ReadOnly CustomerTypeNo As String = "CustomerTypeNo()"
        Public Shared ReadOnly CustomerNo As String = "CustomerNo()"
        Public Shared ReadOnly PaymentNo As String = "PaymentNo()"
        Public Shared ReadOnly DefaultPrice As String = "DefaultPrice()"
        ''' <summary>
        ''' The only entry written without parentheses.
        ''' </summary>
        Public Shared ReadOnly NULL As String = "NULL"
        Public Shared ReadOnly JumlahPembayaran As String = "MyJumlahPembayaran()"
        Public Shared ReadOnly TotalPembayaranSettle As String = "MyTotalPembayaranSettle()"
        Public Shared ReadOnly JumlahDP As String = "MyJumlahDP()"
        Public Shared ReadOnly TotalDPSettle As String = "MyTotalDPSettle()"
        Public Shared ReadOnly TotalFakturLunas As String = "MyTotalFakturLunas()"
        Public Shared ReadOnly ItemParentCategoryIn As String = "ItemParentCategoryIn()"
        Public Shared ReadOnly SalesmanLevelNo As String = "SalesmanLevelNo()"
        Public Shared ReadOnly ChildGrandTotal As String = "ChildGrandTotal()"

        ''' <summary>
        ''' From here on, field names with "Dari" hold texts without it, for example
        ''' TotalDariFakturLunasAnak holds "TotalFakturLunasAnak()".
        ''' </summary>
        Public Shared ReadOnly JumlahPembayaranAnak As String = "JumlahPembayaranAnak()"
        ''' <summary>
        ''' This text has a leading and a trailing space, so it equals "TotalPembayaranSettleAnak()"
        ''' only after Trim. The entry two lines down is spaced the same way.
        ''' </summary>
        Public Shared ReadOnly TotalDariPembayaranSettleAnak As String = " TotalPembayaranSettleAnak() "
        ''' <summary>
        ''' This text has a space between the name and the parentheses.
        ''' </summary>
        Public Shared ReadOnly JumlahDariDPAnak As String = "JumlahDPAnak ()"
        Public Shared ReadOnly TotalDariDPSettleAnak As String = " TotalDPSettleAnak() "
        Public Shared ReadOnly TotalDariFakturLunasAnak As String = "TotalFakturLunasAnak()"
        Public Shared ReadOnly StandardDeliveryCost As String = "StandardDeliveryCost()"
        Public Shared ReadOnly KMDeliveryCost As String = "KMDeliveryCost()"
        Public Shared ReadOnly Distance As String = "Distance()"


    End Class

End Namespace
