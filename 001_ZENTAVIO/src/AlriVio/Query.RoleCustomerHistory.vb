' Builds a checklist of all customers for one role. Customers whose numbers appear in RoleData
' under that role come back checked, and every other customer comes back unchecked. Both lists are
' read inside one transaction scope that uses the class's shared transaction, isolation level and
' timeout, then merged and sorted by customer number.
Imports System.Web.Script.Serialization
Imports IxroRel.AdoNetOOP
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Transactions
Imports System.Data.Common
Imports IxroRel.TransactionOP


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Entries in RoleData with a different RoleNo are ignored.
    ''' </summary>
    Public Function CreateRoleCustomerUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleCustomer)) As List(Of RoleCustomerInherit)
        Dim ListItemReturn As List(Of RoleCustomerInherit) = Nothing
        Using zentavioDB As New ZentavioDataContext(_SQLCon)
            Using Trans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                zentavioDB.ObjectTrackingEnabled = False
                zentavioDB.Transaction = _Transac
                zentavioDB.CommandTimeout = _TimeOut

                Dim dataSeDb = (From p In zentavioDB.Customers
                                Where (From q In RoleData
                                       Where q.RoleNo = RoleNo
                                       Select q.CustomerNo).Contains(p.CustomerNo)
                                Order By p.CustomerName
                                Select p).ToList

                ' Each customer here has at least one pair for RoleNo, so the joined row is never
                ' empty, and one row is produced for each matching pair.
                ListItemReturn = (From p In dataSeDb Group Join q In RoleData On p.CustomerNo Equals q.CustomerNo Into pq = Group
                                  From q In pq.DefaultIfEmpty
                                  Where q.RoleNo = RoleNo
                                  Order By p.CustomerName
                                  Select New RoleCustomerInherit With {.IsChecked = True, .CustomerID = p.CustomerID, .CustomerNo = p.CustomerNo, .CustomerName = p.CustomerName}).ToList

                ' This is the complement of the checked query, so the two lists together contain
                ' each customer row.
                Dim dataSeDbNoRoleCust = (From p In zentavioDB.Customers
                                          Where (From q In RoleData
                                                 Where q.RoleNo = RoleNo
                                                 Select q.CustomerNo).Contains(p.CustomerNo) = False
                                          Order By p.CustomerName
                                          Select New RoleCustomerInherit With {.IsChecked = False, .CustomerID = p.CustomerID, .CustomerNo = p.CustomerNo, .CustomerName = p.CustomerName}).ToList

                ' Sorting by CustomerNo replaces the name ordering used in both parts.
                ListItemReturn = (From p In ListItemReturn.Union(dataSeDbNoRoleCust.ToList)
                                  Order By p.CustomerNo).ToList

                ' Completing before the scope is disposed lets it commit instead of rolling back.
                Trans.Complete()
            End Using
            zentavioDB.Dispose()
        End Using
        Return ListItemReturn
    End Function
End Class
End Namespace
