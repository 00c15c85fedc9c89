' Lists every customer type for one role, marking which ones are linked to it. It opens a data
' context inside a transaction scope, then reads the linked types and the unlinked types
' separately. The two sets are merged and sorted by name.
Imports System.Data.SqlTypes
Imports Microsoft.SqlServer.Server
Imports System.Linq.Dynamic
Imports System.Web.HttpUtility
Imports System.Text.RegularExpressions

Namespace AlriVio

    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

        Public Function CreateRoleCustomerTypeUpdate(RoleNo As Integer) As List(Of RoleCustomerTypeInherit)
            Dim rcts As List(Of RoleCustomerTypeInherit) = Nothing
            Using enc As New ZentavioDataContext(_SQLCon)
                Using ts As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Tracking is switched off because the rows are only read and never saved.
                    enc.ObjectTrackingEnabled = False
                    enc.Transaction = _Transac
                    enc.CommandTimeout = _TimeOut

                    ' The join has no DefaultIfEmpty, so only types linked to RoleNo remain and
                    ' IsChecked comes out True for each.
                    rcts = (From p In enc.CustomerTypes
                            Group Join grp In enc.RoleCustomerTypes On p.CustomerTypeNo Equals grp.CustomerTypeNo Into grp1 = Group
                            From b In grp1
                            Where b.RoleNo = RoleNo
                            Order By p.CustomerTypeName
                            Select New RoleCustomerTypeInherit With {.CustomerTypeNo = p.CustomerTypeNo, .CustomerTypeName = p.CustomerTypeName, .IsChecked = If(b Is Nothing, False, True)}).ToList


                    ' This adds the types with no link to RoleNo, marked False. For example, with
                    ' A, B and C where only B is linked, the result is A False, B True and C
                    ' False.
                    rcts = rcts.Union((From p In enc.CustomerTypes
                                       Where (From q In enc.RoleCustomerTypes
                                              Where q.RoleNo = RoleNo
                                              Select q.CustomerTypeNo).Contains(p.CustomerTypeNo) = False
                                       Order By p.CustomerTypeName
                                       Select New RoleCustomerTypeInherit With {.IsChecked = False, .CustomerTypeName = p.CustomerTypeName, .CustomerTypeNo = p.CustomerTypeNo, .RoleNo = RoleNo}).ToList).OrderBy(Function(y) y.CustomerTypeName).ToList


                    ' Without Complete, the scope rolls back when it is disposed.
                    ts.Complete()
                End Using
                enc.Dispose()
            End Using

            Return rcts

        End Function

    End Class

End Namespace
