' Builds lists of selectable rows for role settings: accounts, account types, reminder types,
' advance reports, branches, and two filtered account lists, each row starting with IsChecked set
' to False. Every method repeats one sequence: open a BISDataContext on the inherited connection,
' enter a TransactionScope with the inherited scope option and isolation level, turn off object
' tracking, attach the inherited transaction and timeout, then project rows into a Role...Inherit
' object. No method writes data, and the methods share no state apart from those inherited
' settings.
Imports System.Data
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns accounts whose TotalChild is zero, ordered by AccountID. An empty table yields an
    ''' empty list rather than Nothing, because ToList always builds a list.
    ''' </summary>
    Public Function CreateRoleAccount() As List(Of RoleAccountInherit)
        ' Result is still Nothing only if the query throws, and in that case the exception leaves
        ' the method before the Return.
        Dim Result As List(Of RoleAccountInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            ' The scope option and isolation level come from the inherited fields, so every list
            ' here is read under the same transaction settings.
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' This must be set before any query runs, because LINQ to SQL refuses to change it
                ' afterwards. Turning it off is acceptable here because the rows are projected
                ' into new objects and never submitted back.
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                ' The query is deferred, so nothing reaches the database until ToList runs.
                Dim Accounts = (From p In _DContext.Accounts _
                               Where p.TotalChild = 0
                               Order By p.AccountID
                               Select New RoleAccountInherit With {.AccountNo = p.AccountNo, .AccountID = p.AccountID, .AccountName = p.AccountName, .IsChecked = False})

                ' Materializing inside the scope makes the read happen under the configured
                ' isolation level. If ToList ran after the scope closed, the query would run
                ' outside it.
                Result = Accounts.ToList
                ' Without Complete, disposing the scope rolls back. If the scope joined an
                ' enclosing transaction, that enclosing transaction would also be aborted, even
                ' though this method only reads.
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Returns every account type, ordered by AccountTypeNo rather than by name.
    ''' </summary>
    Public Function CreateRoleAccountType() As List(Of RoleAccountTypeInherit)
        Dim Result As List(Of RoleAccountTypeInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                ' CInt converts AccountTypeNo to Integer. AccountTypeNameEN is stored as
                ' AccountTypeName, and the IDN name keeps its own field.
                Dim AccountTypes = (From p In _DContext.AccountTypes _
                               Order By p.AccountTypeNo _
                               Select New RoleAccountTypeInherit With {.AccountTypeNo = CInt(p.AccountTypeNo), .AccountTypeName = p.AccountTypeNameEN, .AccountTypeNameIDN = p.AccountTypeNameIDN, .IsChecked = False})

                Result = AccountTypes.ToList
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Returns all reminder types sorted alphabetically by ReminderName, so the number order is not
    ''' kept.
    ''' </summary>
    Public Function CreateRoleReminderType() As List(Of RoleReminderTypeInherit)
        Dim Result As List(Of RoleReminderTypeInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                Dim RoleReminderTypes = (From p In _DContext.ReminderTypes _
                               Order By p.ReminderName _
                               Select New RoleReminderTypeInherit With {.ReminderTypeNo = p.ReminderTypeNo, .ReminderName = p.ReminderName, .IsChecked = False})

                Result = RoleReminderTypes.ToList
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Returns all advance reports sorted by name. The column AdvanceReportName is exposed as
    ''' ReportName on the result object.
    ''' </summary>
    Public Function CreateRoleAdvanceReport() As List(Of RoleAdvanceReportInherit)
        Dim Result As List(Of RoleAdvanceReportInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                Dim AdvanceReport = (From p In _DContext.AdvanceReports _
                               Order By p.AdvanceReportName _
                               Select New RoleAdvanceReportInherit With {.AdvanceReportNo = p.AdvanceReportNo, .ReportName = p.AdvanceReportName, .IsChecked = False})

                Result = AdvanceReport.ToList
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Returns all branches sorted by BranchName, with no filter applied.
    ''' </summary>
    Public Function CreateRoleBranch() As List(Of RoleBranchInherit)
        Dim Result As List(Of RoleBranchInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                Dim Branches = (From p In _DContext.Branches _
                               Order By p.BranchName _
                               Select New RoleBranchInherit With {.BranchNo = p.BranchNo, .BranchName = p.BranchName, .IsChecked = False})

                Result = Branches.ToList
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Returns accounts whose AccountTypeNo is 1 and whose ParentAccountNo is set, ordered by
    ''' AccountID. Rows without a parent are left out.
    ''' </summary>
    Public Function CreateRoleAccountVerification() As List(Of RoleAccountVerificationInherit)
        Dim Result As List(Of RoleAccountVerificationInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                ' CByte keeps the constant the same type as the byte column. For example, an
                ' account with type 1 and a null ParentAccountNo is excluded, while the same
                ' account with a parent is included.
                Dim Accounts = (From p In _DContext.Accounts _
                               Where p.AccountTypeNo = CByte(1) AndAlso p.ParentAccountNo IsNot Nothing
                               Order By p.AccountID
                               Select New RoleAccountVerificationInherit With {.AccountNo = p.AccountNo, .AccountID = p.AccountID, .AccountName = p.AccountName, .IsChecked = False})

                Result = Accounts.ToList
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Uses the same filter and order as CreateRoleAccountVerification; only the result type
    ''' differs, so a change to one filter is not reflected in the other.
    ''' </summary>
    Public Function CreateRoleAccountAuthorization() As List(Of RoleAccountAuthorizationInherit)
        Dim Result As List(Of RoleAccountAuthorizationInherit) = Nothing

        Using _DContext As New BISDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                _DContext.ObjectTrackingEnabled = False
                _DContext.Transaction = _Transac
                _DContext.CommandTimeout = _TimeOut

                Dim Accounts = (From p In _DContext.Accounts _
                               Where p.AccountTypeNo = CByte(1) AndAlso p.ParentAccountNo IsNot Nothing
                               Order By p.AccountID
                               Select New RoleAccountAuthorizationInherit With {.AccountNo = p.AccountNo, .AccountID = p.AccountID, .AccountName = p.AccountName, .IsChecked = False})

                Result = Accounts.ToList
                Scope.Complete()
            End Using
            _DContext.Dispose()
        End Using

        Return Result
    End Function

End Class
End Namespace
