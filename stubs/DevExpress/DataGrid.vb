' Stand-in for the grid-related types of DevExpress.Data: how an unbound column is typed, the sort
' order of a column, the kinds of summary and the arguments of a custom summary. Written from how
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

    Public Enum CustomSummaryProcess
        Start
        Calculate
        Finalize
    End Enum

    ''' <summary>One step of a custom summary: Start, then Calculate once a row, then Finalize.</summary>
    Public Class CustomSummaryEventArgs
        Inherits EventArgs
        Public Property SummaryProcess As CustomSummaryProcess
        Public Property RowHandle As Integer
        Public Property FieldValue As Object
        Public Property TotalValue As Object
        Public Property TotalValueReady As Boolean
        Public Property Item As Object
        Public Property Row As Object

        Public Sub New()
        End Sub

        Public Sub New(process As CustomSummaryProcess, rowHandle As Integer, fieldValue As Object, totalValue As Object, item As Object, row As Object)
            SummaryProcess = process : Me.RowHandle = rowHandle : Me.FieldValue = fieldValue
            Me.TotalValue = totalValue : Me.Item = item : Me.Row = row
        End Sub

        Public ReadOnly Property IsTotalSummary As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property IsGroupSummary As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Delegate Sub CustomSummaryEventHandler(sender As Object, e As CustomSummaryEventArgs)
End Namespace
