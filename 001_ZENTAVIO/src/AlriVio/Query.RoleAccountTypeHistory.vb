' Builds the full list of account types for one role: types that the supplied role data assigns to
' that role are marked checked and all other types unchecked. It reads through a data context on
' the shared connection, inside a transaction scope that uses the class's scope option, isolation
' level, transaction and timeout.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Linq.Expressions
Imports System.Data.Linq
Imports System.Transactions
Imports System.Text.RegularExpressions
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
    ''' <summary>
    ''' Create Update role account type role.
    ''' </summary>
    Function CreateRoleAccountTypeUpdate(RoleNo As Integer, Roledata As List(Of RoleAccountType)) As List(Of RoleAccountTypeInherit)
        Dim results As List(Of RoleAccountTypeInherit) = Nothing
        Using context As ZentavioDataContext = New ZentavioDataContext(_SQLCon)
            Using scope = New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the entities are only read and projected here, never
                ' updated.
                context.ObjectTrackingEnabled = False
                context.Transaction = _Transac
                context.CommandTimeout = _TimeOut
                Dim ListAccountType = context.AccountTypes.Where(Function(p) (From q In Roledata Where q.RoleNo = RoleNo Select q.AccountTypeNo).Contains(p.AccountTypeNo)).OrderBy(Function(p) p.AccountTypeNo).Select(Function(p) p).ToList
                ' The group join pairs each fetched type with its Roledata rows, and the Where
                ' keeps only rows for RoleNo, so a type listed several times for that role yields
                ' several checked entries at this step.
                results = (From p In ListAccountType
                Group Join t In Roledata On p.AccountTypeNo Equals t.AccountTypeNo Into roleaccountviwenjoy = Group
                    From x In roleaccountviwenjoy.DefaultIfEmpty
                    Where x.RoleNo = RoleNo
                    Order By p.AccountTypeNo
                    Select New RoleAccountTypeInherit With {.IsChecked = True, .AccountTypeNameIDN = p.AccountTypeNameIDN, .AccountTypeName = p.AccountTypeNameEN, .AccountTypeNo = p.AccountTypeNo, .RoleNo = RoleNo}).ToList
                Dim ListAccountType02 = context.AccountTypes.Where(Function(p) (From q In Roledata Where q.RoleNo = RoleNo Select q.AccountTypeNo).Contains(p.AccountTypeNo) = False).OrderBy(Function(p) p.AccountTypeNo)

                Dim results2 As List(Of RoleAccountTypeInherit) = (From p In ListAccountType02
                                                 Select New RoleAccountTypeInherit With {.IsChecked = False, .AccountTypeNameIDN = p.AccountTypeNameIDN, .AccountTypeName = p.AccountTypeNameEN, .AccountTypeNo = p.AccountTypeNo, .RoleNo = RoleNo}).ToList
                ' Merging and sorting interleaves both sets: checked types 2 and 5 with unchecked
                ' 1 and 3 give 1, 2, 3, 5.
                results = (From p In results.Union(results2.ToList) Order By p.AccountTypeNo).ToList

                scope.Complete()
            End Using
            context.Dispose()
            Return results
        End Using
    End Function
End Class
End Namespace
