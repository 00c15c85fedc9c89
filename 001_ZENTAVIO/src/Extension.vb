Public Module Extension

    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNullOrEmptyString(Str As String) As Boolean

        Return String.IsNullOrEmpty(Str)

    End Function


    Public Function TimestampToDate(Timestamp As Long) As Date
        ' The timestamp counts milliseconds from 1 January 1970; for example, 86400000 gives 2
        ' January 1970, with Kind Unspecified.
        Dim start As New Date(1970, 1, 1)
        Return start.AddMilliseconds(Timestamp)
    End Function

    ''' <summary>
    ''' A grid row read into a new T, as the tab pages call it on the row they hold.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function DataRowToObject(Of T As {Class, New})(row As DataRow) As T
        Return IxroRel.Linq.LinQDataset.DataRowToObject(Of T)(row)
    End Function

End Module
