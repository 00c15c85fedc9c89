' Stand-in for the grid-related types of DevExpress.Data: how an unbound column is typed, the sort
' order of a column, the kinds of summary and the arguments of a custom summary step. Written from how
' the suite's files call them.

Namespace DevExpress.Data
    Public Enum UnboundColumnType
        Bound = 0
        [Integer]
        [Decimal]
        [DateTime]
        [String]
        [Boolean]
        [Object]
    End Enum

    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        Custom
        None
    End Enum

    ''' <summary>A step of a custom summary, handed to the suite's CustomSummaryCalculate methods.</summary>
    Public Class CustomSummaryEventArgs
        Inherits EventArgs
    End Class
End Namespace
