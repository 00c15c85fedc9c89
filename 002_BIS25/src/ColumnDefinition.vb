''' <summary>
''' One target field of an import: its name, type and default, and the source column chosen for it
''' (SourceColumnNo 1 ignores the field, 2 uses DefaultValue, 3 and up name a source column).
''' </summary>
Public Class ColumnDefinition
    Public Enum DataTypes
        StringDataType
        IntegerDataType
        DecimalDataType
        DateDataType
        ByteDataType
        BytesDataType
        TextDataType
        [String]
        [Integer]
        Decimals
        [Double]
        [Date]
    End Enum

    Public Property DefinitionColumnName As String
    Public Property DataType As DataTypes
    Public Property AllowNull As Boolean
    Public Property DefaultValue As Object
    Public Property SourceColumnNo As Integer
    Public Property SourceColumnName As String
End Class
