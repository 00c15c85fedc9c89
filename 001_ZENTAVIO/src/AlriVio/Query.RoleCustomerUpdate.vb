' Builds the checklist for editing which customers belong to a role. Customers linked to the role
' are read with IsChecked set, the others are read unchecked, and both lists are merged and sorted
' by name. Both reads share one context and one transaction scope, using the class's connection,
' transaction, isolation level and timeout settings.
Imports ZENTAVIO.AlriVio
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Transactions
Imports ZENTAVIO.AlriVio.SQLizer
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function CreateRoleCustomerUpdate(RoleNo As Integer) As List(Of RoleCustomerInherit)
        Dim Result As List(Of RoleCustomerInherit) = Nothing
        Using ctx As New ZentavioDataContext(_SQLCon)
            Using scope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                ' The results are read-only, so tracking is turned off; this must happen before
                ' the context runs its first query.
                ctx.ObjectTrackingEnabled = False
                ctx.Transaction = _Transac
                ctx.CommandTimeout = _TimeOut

                'Get a list of the customers already assigned to the role
                Dim ListCustAktif = From p In ctx.Customers
                                Group Join b In ctx.RoleCustomers On p.CustomerNo Equals b.CustomerNo Into grp1 = Group
                                From b In grp1 Where b.RoleNo = RoleNo
                                Order By p.CustomerName
                                Select New RoleCustomerInherit With {.CustomerID = p.CustomerID,
                                                            .CustomerNo = p.CustomerNo, .CustomerName = p.CustomerName,
                                                            .IsChecked = If(b Is Nothing, False, True)}


                ' Without DefaultIfEmpty the group join acts as an inner join, so every row here
                ' has a matching RoleCustomers entry and IsChecked comes out True.
                Result = ListCustAktif.ToList


                'Get a list of the customers not assigned to the role
                Dim ListCustNonAktif = From p In ctx.Customers
                                       Where ctx.RoleCustomers.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.CustomerNo).Contains(p.CustomerNo) = False
                                       Order By p.CustomerName
                                       Select New RoleCustomerInherit With {.IsChecked = False,
                                                            .CustomerID = p.CustomerID,
                                                            .CustomerNo = p.CustomerNo, .CustomerName = p.CustomerName}

                Dim resultNonAktif = ListCustNonAktif.ToList

                ' Re-sorting interleaves both groups alphabetically, for example Adam (checked),
                ' Bella (unchecked), Carl (checked).
                Result = (From p In Result.Union(resultNonAktif.ToList) Order By p.CustomerName).ToList
                ' Without Complete, disposing the scope aborts the transaction.
                scope.Complete()
            End Using
            ctx.Dispose()
        End Using


        Return Result
    End Function

End Class
End Namespace
