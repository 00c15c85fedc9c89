' Checks one imported DataRow against the column definitions, returning False at the first
' required numeric or date cell whose value does not parse; string columns are never tested.
Imports BISFramework.ClassHelper
Imports BISFramework.ClassOperate
Imports DevExpress.XtraEditors

Partial Public Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Function ValidationDataType(ByVal dr As DataRow) As Boolean
        Dim _result As Boolean = True
        For i As Integer = 0 To AllColumnDefinition.Count - 1
            ' Only non-nullable columns with SourceColumnNo above 2 are tested, so nullable
            ' columns and lower-numbered ones pass whatever they hold.
            If AllColumnDefinition(i).SourceColumnNo > 2 AndAlso
                        Not AllColumnDefinition(i).AllowNull Then
                Select Case AllColumnDefinition(i).DataType
                    Case ColumnDefinition.DataTypes.String
                    Case ColumnDefinition.DataTypes.Integer,
                        ColumnDefinition.DataTypes.Decimals,
                        ColumnDefinition.DataTypes.Double
                        ' Integer, Decimals and Double share one IsNumeric test, so a value such
                        ' as "3.5" passes even in an Integer column.
                        If Not IsNumeric(dr(AllColumnDefinition(i).SourceColumnName)) Then
                            _result = False
                            Exit For
                        End If
                    Case ColumnDefinition.DataTypes.Date
                        If Not IsDate(dr(AllColumnDefinition(i).SourceColumnName)) Then
                            _result = False
                            Exit For
                        End If
                End Select
            End If
        Next
        Return _result
    End Function

End Class
