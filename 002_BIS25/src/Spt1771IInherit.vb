''' <summary>
''' Extends ZENTAVIO.SPT1771I with one entry of the 1771-I adjustment list: the add or subtract
''' choice, the form line it goes to, and the count of entries in its batch.
''' </summary>
Public Class Spt1771IInherit
    Inherits ZENTAVIO.SPT1771I
    Public Property DitambahDikurang As String
    Public Property Baris As String
    Public Property Jlh As Integer
End Class
