' Builds, for one payment method, a list of every category flagged by whether it is linked to that
' method as a discount category. Linked categories come from joining Categories with
' PaymentMethodDiscountCategories filtered by the method number; the rest come from a not-in
' subquery and are unchecked. Both reads run in one transaction scope using the class's shared
' connection, transaction, isolation level and timeout, then are merged and sorted by name.
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
    Public Function CreatePaymentMethodDiscountCategoryUpdate(ByVal PaymentMethodNo As Integer) As List(Of PaymentMethodDiscountCategoryInherit)
        Dim stockUnitList As List(Of PaymentMethodDiscountCategoryInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' The rows are only read and projected into new objects, so entity tracking is not
                ' needed.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                stockUnitList = (From p In db.Categories
                                Group Join a In db.PaymentMethodDiscountCategories On p.CategoryNo Equals a.CategoryNo Into grp1 = Group
                                From a In grp1
                                Where a.PaymentMethodNo = PaymentMethodNo
                                Order By p.CategoryName
                                Select New PaymentMethodDiscountCategoryInherit With
                                    {
                                         .CategoryNo = If(a Is Nothing, a.CategoryNo, p.CategoryNo),
                                         .CategoryName = p.CategoryName,
                                         .PaymentMethodNo = PaymentMethodNo,
                                         .IsChecked = If(a Is Nothing, False, True)
                                    }).ToList

                'Union
                Dim stockUnitList2 As List(Of PaymentMethodDiscountCategoryInherit)
                ' Categories with no row for this payment method, which keeps this list apart from
                ' the first by category number.
                stockUnitList2 = (From p In db.Categories
                                Where (From q In db.PaymentMethodDiscountCategories Where q.PaymentMethodNo = PaymentMethodNo Select q.CategoryNo).Contains(p.CategoryNo) = False
                                Order By p.CategoryName
                                Select New PaymentMethodDiscountCategoryInherit With
                                    {
                                         .CategoryNo = p.CategoryNo,
                                         .CategoryName = p.CategoryName,
                                         .PaymentMethodNo = PaymentMethodNo,
                                         .IsChecked = False
                                    }).ToList

                ' Each part was sorted on its own, so the merged list is sorted again; linked "B"
                ' and unlinked "A" end up as A, B.
                stockUnitList = (From p In stockUnitList.Union(stockUnitList2) Order By p.CategoryName).ToList

                ' Without Complete, the scope rolls back when disposed.
                Scope.Complete()
            End Using
            db.Dispose()
        End Using
        Return stockUnitList
    End Function

End Class
End Namespace
