''' <summary>
''' Holds one collector's identifier, name and commission, with the commission kept as text.
''' </summary>
Public Class PrintKomisiKolektor
    Public Property CollectorID As String
    Public Property CollectorName As String
    Public Property Commission As String

End Class
