' Two queries fetch the detail rows of one sale, keeping only rows whose product has type number 3
' and control type number 4. One reads regular sales details by a string sale number; the other
' reads POS sales details by a long. Both open a data context on the shared connection, apply the
' shared transaction and timeout inside a transaction scope, and return an untracked list.
Imports System.Data.Linq
Imports ZENTAVIO.AlriVio
Imports System.Transactions
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Field"
#End Region

#Region "Select"

    Public Function SelectSalesDetailByProductNo(SalesNo As String) As List(Of SalesDetail)
        Dim l_SalesDtl As List(Of SalesDetail) = Nothing
        Using lINQ As New BisDataContext(_SQLCon)

            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' With tracking off, the context is read-only, so the returned entities cannot be
                ' submitted back through it.
                lINQ.ObjectTrackingEnabled = False
                lINQ.Transaction = _Transac
                lINQ.CommandTimeout = _TimeOut
                ' A Group Join followed by From over the group acts as an inner join. A detail
                ' with no matching Products row is dropped, as is one whose product fails either
                ' number test.
                l_SalesDtl = (From p In lINQ.SalesDetails _
                                  Group Join s In lINQ.Products On p.ProductNo Equals s.ProductNo Into grp2 = Group _
                                  From c In grp2 _
                                  Where (c.ProductTypeNo = 3 AndAlso c.ProductControlTypeNo = 4) AndAlso _
                                        p.SalesNo = SalesNo _
                                  Select p).ToList

                ' Completing the scope before it is disposed lets it commit instead of rolling
                ' back.
                scope.Complete()
            End Using
            lINQ.Dispose()
        End Using
        ' When nothing matches, this is an empty list rather than Nothing.
        Return l_SalesDtl
    End Function

    Public Function SelectPOSSalesDetailByProductNo(SalesNo As Long) As List(Of POSSalesDetail)
        Dim l_SalesDtl As List(Of POSSalesDetail) = Nothing
        Using lINQ As New BisDataContext(_SQLCon)

            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                lINQ.ObjectTrackingEnabled = False
                lINQ.Transaction = _Transac
                lINQ.CommandTimeout = _TimeOut
                ' This is the same join and filter as the string-keyed query, applied to POS
                ' details with a numeric sale number.
                l_SalesDtl = (From p In lINQ.POSSalesDetails _
                                  Group Join s In lINQ.Products On p.ProductNo Equals s.ProductNo Into grp2 = Group _
                                  From c In grp2 _
                                  Where (c.ProductTypeNo = 3 AndAlso c.ProductControlTypeNo = 4) AndAlso _
                                        p.SalesNo = SalesNo _
                                  Select p).ToList

                scope.Complete()
            End Using
            lINQ.Dispose()
        End Using
        Return l_SalesDtl
    End Function


#End Region

#Region "Insert"

#End Region

#Region "Update"

#End Region

#Region "Import Data"
#End Region

#Region "Function"
#End Region

End Class
End Namespace
