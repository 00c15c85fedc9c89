' Builds the full list of reminder types for one role, marking as checked those whose numbers
' appear in the role's rows of ROleData and unchecked the rest, sorted by reminder name.
Imports BIS.QueryHelper
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function CreateRoleReminderTypeUpdate(RoleNo As Integer, ROleData As List(Of RoleReminder)) As List(Of RoleReminderTypeInherit)
        Dim result As List(Of RoleReminderTypeInherit) = Nothing
        Using dbContext As New BisDataContext(_SQLCon)
            Using scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                dbContext.ObjectTrackingEnabled = False
                dbContext.Transaction = _Transac
                dbContext.CommandTimeout = _TimeOut
                ' Only ROleData rows with this RoleNo count, so rows for other roles in the same
                ' list are ignored.
                Dim qRoleReminder = (From p In dbContext.ReminderTypes
                                     Where (From q In ROleData
                                            Where q.RoleNo = RoleNo
                                            Select q.ReminderTypeNo).Contains(p.ReminderTypeNo)
                                     Order By p.ReminderTypeNo
                                     Select p).ToList
                ' Duplicate ROleData rows for the same role and type yield one checked entry each.
                ' For example, two rows with role 5 and type 3 give two entries for type 3.
                result = (From p In qRoleReminder
                          Group Join q In ROleData On p.ReminderTypeNo Equals q.ReminderTypeNo
                          Into o = Group
                          From q In o
                          Where q.RoleNo = RoleNo
                          Order By q.ReminderTypeNo
                          Select New RoleReminderTypeInherit With {.IsChecked = True, .ReminderName = p.ReminderName, .ReminderTypeNo = p.ReminderTypeNo, .RoleNo = RoleNo}).ToList

                ' This negates the same subquery, so each reminder type falls into exactly one of
                ' the two lists.
                Dim resultNotInRole = (From p In dbContext.ReminderTypes
                                       Where (From q In ROleData
                                              Where q.RoleNo = RoleNo
                                              Select q.ReminderTypeNo).Contains(p.ReminderTypeNo) = False
                                       Order By p.ReminderTypeNo
                                       Select New RoleReminderTypeInherit With {.IsChecked = False, .ReminderName = p.ReminderName, .ReminderTypeNo = p.ReminderTypeNo, .RoleNo = RoleNo}).ToList
                ' Sorting by name replaces the type-number order used above.
                result = result.Union(resultNotInRole.ToList).OrderBy(Function(p) p.ReminderName).ToList

                ' Completing the scope lets its disposal commit rather than roll back.
                scope.Complete()
            End Using
            dbContext.Dispose()
        End Using

        Return result
    End Function


End Class
End Namespace
