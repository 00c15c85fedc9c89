' Builds, for one role, a list of every account type with a flag showing whether the role is
' linked to it. Linked types come from a join with RoleAccountTypes, and unlinked ones come from a
' NOT IN subquery. The two lists are merged and sorted by account type number. Both reads run
' inside one transaction scope using the class's shared connection, transaction and timeout
' settings.
Imports System.Data.Linq
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.ExcelReportHelper
Imports System.Web.Script.Services
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Linq.Expressions
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' A role with no links yields every account type unchecked. Example: for types 1, 2 and 3 with
    ''' the role linked only to 2, the result is 1 unchecked, 2 checked, 3 unchecked.
    ''' </summary>
    Public Function CreateRoleAccountTypeUpdate(RoleNo As Integer) As List(Of RoleAccountTypeInherit)
        Dim obj As List(Of RoleAccountTypeInherit) = Nothing

        Using qdb As New ZentavioDataContext(_SQLCon)
            Using TScope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' The results are only read, so change tracking is switched off.
                qdb.ObjectTrackingEnabled = False
                qdb.Transaction = _Transac
                qdb.CommandTimeout = _TimeOut

                'Data from RoleAccountType
                Dim query = From p In qdb.AccountTypes
                            Group Join r In qdb.RoleAccountTypes
                            On p.AccountTypeNo Equals r.AccountTypeNo Into grp1 = Group
                            From b In grp1
                            Where b.RoleNo = RoleNo Order By p.AccountTypeNo
                            Select New RoleAccountTypeInherit With
                                   {
                                       .AccountTypeNo = p.AccountTypeNo,
                                       .AccountTypeNameIDN = p.AccountTypeNameIDN,
                                       .AccountTypeName = p.AccountTypeNameEN,
                                       .IsChecked = If(b Is Nothing, Nothing, True),
                                       .RoleNo = RoleNo
                                   }
                ' Rows here come only from matched RoleAccountTypes entries for this role, so each
                ' one is marked checked.
                obj = query.ToList

                'Data from AccountType
                Dim querry = From p In qdb.AccountTypes
                             Where Not (From q In qdb.RoleAccountTypes
                                        Where q.RoleNo = RoleNo
                                        Select q.AccountTypeNo).Contains(p.AccountTypeNo) Order By p.AccountTypeNo
                             Select New RoleAccountTypeInherit With
                                    {
                                       .IsChecked = False,
                                         .AccountTypeNameIDN = p.AccountTypeNameIDN,
                                         .AccountTypeName = p.AccountTypeNameEN,
                                          .AccountTypeNo = p.AccountTypeNo,
                                          .RoleNo = RoleNo
                                       }
                ' The NOT IN subquery keeps this set apart from the first by account type number.
                Dim obj2 = querry.ToList

                ' Sorting after Union interleaves the checked and unchecked entries into one
                ' account-type order.
                obj = (obj.Union(obj2.ToList()).OrderBy(Function(x) x.AccountTypeNo).ToList())


                ' Without Complete, disposing the scope rolls back, and aborts any ambient
                ' transaction it joined.
                TScope.Complete()
            End Using
            qdb.Dispose()
        End Using

        Return obj
    End Function


End Class
End Namespace
