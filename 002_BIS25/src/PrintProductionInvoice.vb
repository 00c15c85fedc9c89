''' <summary>
''' Holds one production record as plain auto-implemented properties with no logic or validation. It
''' combines a production number, start and finish dates, one consumed item with its quantity, unit,
''' weight, warehouse, serial number and description, one result item with the same set of fields,
''' and one account line with a total. The record also carries a company name, a general description
''' and a user name. Unset strings stay Nothing, decimals stay 0 and dates stay the default Date
''' value.
''' </summary>
Public Class PrintProductionInvoice

    Public Property CompanyName() As String

    Public Property ProductionNo() As String


    Public Property ProductionDate() As Date


    Public Property FinishedDate() As Date


    Public Property ProductItemNo() As String


    Public Property ProductItemName() As String


    Public Property ProductItemQty() As Decimal

    Public Property ProductItemUnit() As String


    Public Property ProductItemWeight() As Decimal


    Public Property ProductItemWarehouse() As String


    Public Property ProductItemSerialNumber() As String


    Public Property ProductItemDescription() As String


    Public Property ProductResultNo() As Integer


    Public Property ProductResultName() As String

    Public Property ProductResultQty() As Decimal


    Public Property ProductResultUnit() As String

    Public Property ProductResultWeight() As Decimal


    Public Property ProductResultWarehouse() As String


    Public Property ProductResultSerialNumber() As String


    Public Property ProductionResultDescription() As String


    Public Property AccountNo() As String


    Public Property AccountName() As String


    Public Property AccountTotal() As Decimal


    Public Property Description() As String


    Public Property UserName() As String


End Class
