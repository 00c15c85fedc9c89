''' <summary>
''' Holds one product combination's number, attribute strings and barcode as auto-implemented
''' properties, with no logic.
''' </summary>
Public Class ProductCombinationValue
    Property CombinationNo As Integer
    Property CombinationName As String
    Property AttributeCombination As String
    Property AttributeDetailCombination As String
    Property Barcode As String
    Property SMSID As String
End Class
