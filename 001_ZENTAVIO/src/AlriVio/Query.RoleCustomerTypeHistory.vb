' Builds a list of every customer type in the database for one role, sorted by name, with each
' type checked when Roledata pairs it with RoleNo and unchecked otherwise. Both reads run in a
' transaction scope that uses the scope option, isolation level, transaction and timeout held by
' the framework base class.
Imports System.Data.SqlClient
Imports System.Transactions
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function CreateRoleCustomerTypeUpdate(RoleNo As Integer, Roledata As List(Of RoleCustomerType)) As List(Of RoleCustomerTypeInherit)
        Dim RoleInherit As List(Of RoleCustomerTypeInherit) = Nothing
        Using dbc As New BisDataContext(_SQLCon)
            Using tsc As New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                dbc.ObjectTrackingEnabled = False
                dbc.Transaction = _Transac
                dbc.CommandTimeout = _TimeOut
                ' Only Roledata entries for RoleNo count, so entries for other roles never mark a
                ' type as checked.
                Dim qExist = (From p In dbc.CustomerTypes
                Where (From q In Roledata
                       Where q.RoleNo = RoleNo
                       Select q.CustomerTypeNo).Contains(p.CustomerTypeNo)
                Order By p.CustomerTypeName
                Select p).ToList
                ' If Roledata lists the same type twice for this role, the join yields two rows
                ' for it.
                Dim exist = (From p In qExist Join q In Roledata On p.CustomerTypeNo Equals q.CustomerTypeNo
                                Where q.RoleNo = RoleNo
                                Select New RoleCustomerTypeInherit With
                                   {.IsChecked = True, .CustomerTypeName = p.CustomerTypeName,
                                   .CustomerTypeNo = p.CustomerTypeNo, .RoleNo = RoleNo}).ToList
                ' This is the complement of the first query, so each customer type falls into one
                ' of the two lists.
                Dim qNotExist = (From p In dbc.CustomerTypes
                 Where (From q In Roledata
                           Where q.RoleNo = RoleNo
                           Select q.CustomerTypeNo).Contains(p.CustomerTypeNo) = False
                 Order By p.CustomerTypeName
                 Select p).ToList
                Dim NotExist = (From p In qNotExist
                                Select New RoleCustomerTypeInherit With {.IsChecked = False, .CustomerTypeName = p.CustomerTypeName,
                                   .CustomerTypeNo = p.CustomerTypeNo, .RoleNo = RoleNo}).ToList
                ' The union is sorted again because the two lists are each ordered only within
                ' themselves, so checked "Retail" followed by unchecked "Agent" becomes Agent,
                ' Retail.
                RoleInherit = (From p In exist.Union(NotExist)
                               Order By p.CustomerTypeName
                               Select p).ToList
                tsc.Complete()
            End Using
        End Using
        Return RoleInherit
    End Function
End Class
End Namespace
