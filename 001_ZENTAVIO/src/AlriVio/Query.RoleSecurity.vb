' Builds the per-role permission lists that a role editor can show as checkbox grids, plus one
' product list from a stored procedure. Each role method takes a full master list (reminder types,
' reports, branches, accounts, users, modules, discount categories) and left-joins it to that
' role's assignment rows. Every master row comes back with IsChecked, or with per-action flags,
' set from whether a matching assignment exists. The methods share no state and can be called in
' any order; each reads through the inherited GetRecord and GetTableNonView helpers.
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.sSecureString
Imports IxroRel.Utils

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Security"

    ''' <summary>
    ''' Left outer join built from GroupJoin plus SelectMany over DefaultIfEmpty: every reminder
    ''' type appears, and b is Nothing when the role has no row for it. For example, types 1 and 2
    ''' with a RoleReminder row only for type 2 give IsChecked 0 and 1. Two role rows for the same
    ''' type would yield that type twice. The final OrderBy by name sets the returned order,
    ''' replacing the earlier sort by number.
    ''' </summary>
    Public Function GetRoleReminderInherit(ByVal roleNo As Integer) As List(Of RoleReminderTypeInherit)
        Dim result As List(Of RoleReminderTypeInherit)
        result = Me.GetRecord(Of ReminderType).GroupJoin(Me.GetTableNonView(Of RoleReminder).Where(Function(x) x.RoleNo = roleNo), Function(p) p.ReminderTypeNo, Function(x) x.ReminderTypeNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.ReminderTypeNo).Select(Function(x) New RoleReminderTypeInherit With {.ReminderTypeNo = x.p.ReminderTypeNo, .ReminderName = x.p.ReminderName, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.ReminderName).ToList
        Return result
    End Function

    ''' <summary>
    ''' Same left-join shape as the reminder list, over advance reports keyed by AdvanceReportNo and
    ''' returned sorted by ReportName.
    ''' </summary>
    Public Function GetRoleAdvanceReportInherit(ByVal roleNo As Integer) As List(Of RoleAdvanceReportInherit)
        Return Me.GetRecord(Of AdvanceReport).GroupJoin(Me.GetTableNonView(Of RoleAdvanceReport).Where(Function(x) x.RoleNo = roleNo), Function(p) p.AdvanceReportNo, Function(x) x.AdvanceReportNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.AdvanceReportNo).Select(Function(x) New RoleAdvanceReportInherit With {.AdvanceReportNo = x.p.AdvanceReportNo, .ReportName = x.p.ReportName, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.ReportName).ToList
    End Function

    ''' <summary>
    ''' Lists every branch with IsChecked 1 only where role roleNo has a RoleBranch row with the
    ''' same BranchNo, sorted by BranchName.
    ''' </summary>
    Public Function GetRoleBranchInherit(ByVal roleNo As Integer) As List(Of RoleBranchInherit)
        Return Me.GetRecord(Of Branch).GroupJoin(Me.GetTableNonView(Of RoleBranch).Where(Function(x) x.RoleNo = roleNo), Function(p) p.BranchNo, Function(x) x.BranchNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.BranchNo).Select(Function(x) New RoleBranchInherit With {.BranchNo = x.p.BranchNo, .BranchName = x.p.BranchName, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.BranchName).ToList
    End Function

    ''' <summary>
    ''' Only accounts with TotalChild = 0 are offered, so accounts that have children never appear
    ''' here even if the role has a RoleAccount row for them.
    ''' </summary>
    Public Function GetRoleAccount(ByVal roleNo As Integer) As List(Of RoleAccountInherit)
        Return Me.GetRecord(Of Account).Where(Function(p) p.TotalChild = 0).GroupJoin(Me.GetTableNonView(Of RoleAccount).Where(Function(x) x.RoleNo = roleNo), Function(p) p.AccountNo, Function(x) x.AccountNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.AccountID).Select(Function(x) New RoleAccountInherit With {.AccountNo = x.p.AccountNo, .AccountID = x.p.AccountID, .AccountName = x.p.AccountName, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.AccountID).ToList
    End Function

    ''' <summary>
    ''' The key selector converts AccountTypeNo with CInt so both sides of the join compare as
    ''' Integer. Results are sorted by type number, not name, and carry both the IDN and EN names.
    ''' </summary>
    Public Function GetRoleAccountType(ByVal roleNo As Integer) As List(Of RoleAccountTypeInherit)
        Dim result As List(Of RoleAccountTypeInherit)
        result = Me.GetRecord(Of AccountType).GroupJoin(Me.GetTableNonView(Of RoleAccountType).Where(Function(x) x.RoleNo = roleNo), Function(p) CInt(p.AccountTypeNo), Function(x) x.AccountTypeNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.AccountTypeNo).Select(Function(x) New RoleAccountTypeInherit With {.AccountTypeNo = x.p.AccountTypeNo, .AccountTypeNameIDN = x.p.AccountTypeNameIDN, .AccountTypeName = x.p.AccountTypeNameEN, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.AccountTypeNo).ToList
        Return result
    End Function

    ''' <summary>
    ''' Restricted to accounts with AccountTypeNo = 1 that have a parent account. Besides IsChecked,
    ''' MinAmount and MaxAmount are copied from the role's authorization row and stay Nothing when
    ''' the account is unchecked.
    ''' </summary>
    Public Function GetRoleAccountAuthorizationInherit(ByVal roleNo As Integer) As List(Of RoleAccountAuthorizationInherit)
        Return Me.GetRecord(Of Account).Where(Function(p) p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing).GroupJoin(Me.GetTableNonView(Of RoleAccountAuthorization).Where(Function(x) x.RoleNo = roleNo), Function(p) p.AccountNo, Function(x) x.AccountNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.AccountID).Select(Function(x) New RoleAccountAuthorizationInherit With {.AccountNo = x.p.AccountNo, .AccountID = x.p.AccountID, .AccountName = x.p.AccountName, .IsChecked = If(x.b Is Nothing, 0, 1), .MinAmount = If(x.b Is Nothing, Nothing, x.b.MinAmount), .MaxAmount = If(x.b Is Nothing, Nothing, x.b.MaxAmount)}).OrderBy(Function(x) x.AccountID).ToList
    End Function

    ''' <summary>
    ''' Uses the same account filter as the authorization list, but carries a single Amount from the
    ''' verification row, which is Nothing when no row matches.
    ''' </summary>
    Public Function GetRoleAccountVerificationInherit(ByVal roleNo As Integer) As List(Of RoleAccountVerificationInherit)
        Return Me.GetRecord(Of Account).Where(Function(p) p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing).GroupJoin(Me.GetTableNonView(Of RoleAccountVerification).Where(Function(x) x.RoleNo = roleNo), Function(p) p.AccountNo, Function(x) x.AccountNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.AccountID).Select(Function(x) New RoleAccountVerificationInherit With {.AccountNo = x.p.AccountNo, .AccountID = x.p.AccountID, .AccountName = x.p.AccountName, .IsChecked = If(x.b Is Nothing, 0, 1), .Amount = If(x.b Is Nothing, Nothing, x.b.Amount)}).OrderBy(Function(x) x.AccountID).ToList
    End Function

    ''' <summary>
    ''' Joins users to RoleChat on UserName, so matching is by name string. NamaUser and UserName
    ''' are both filled from the user's UserName.
    ''' </summary>
    Public Function GetRoleChatInherit(ByVal roleNo As Integer) As List(Of RoleChatInherit)
        Dim result As List(Of RoleChatInherit)
        result = Me.GetRecord(Of User).GroupJoin(Me.GetTableNonView(Of RoleChat).Where(Function(x) x.RoleNo = roleNo), Function(p) p.UserName, Function(x) x.UserName, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).OrderBy(Function(a) a.p.UserName).Select(Function(x) New RoleChatInherit With {.NamaUser = x.p.UserName, .UserName = x.p.UserName, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.UserName).ToList
        Return result
    End Function

    ''' <summary>
    ''' Builds module rights in two passes: standard modules with their stored flags, then custom
    ''' modules, merged with Union and re-sorted by name.
    ''' </summary>
    Public Function GetRoleModuleInherit(ByVal roleNo As Integer) As List(Of RoleModuleInherit)
        Dim result As List(Of RoleModuleInherit)
        ' Each of the six flags falls back to 0 when the role has no RoleModuleInherit row for the
        ' module, so unassigned modules show every right as off.
        result = Me.GetRecord(Of RoleModule).GroupJoin(Me.GetTableNonView(Of RoleModuleInherit).Where(Function(q) q.RoleNo = roleNo), Function(p) p.ModuleNo, Function(q) q.ModuleNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(b) b.grp1.DefaultIfEmpty(), Function(b, a) New With {Key .p = b.p, Key .grp1 = b.grp1, Key .a = a}).OrderBy(Function(a) a.p.ModuleName).Select(Function(x) New RoleModuleInherit With {.ModuleNo = x.p.ModuleNo, .ModuleName = x.p.ModuleName, .ReadData = If(x.a Is Nothing, 0, x.a.ReadData), .CreateData = If(x.a Is Nothing, 0, x.a.CreateData), .UpdateData = If(x.a Is Nothing, 0, x.a.UpdateData), .DeleteData = If(x.a Is Nothing, 0, x.a.DeleteData), .AuthData = If(x.a Is Nothing, 0, x.a.AuthData), .VerifData = If(x.a Is Nothing, 0, x.a.VerifData)}).ToList
        ' Custom modules are appended with all six flags fixed at 0, whatever row the join finds.
        ' Union drops only items that RoleModuleInherit's own equality treats as equal.
        result = result.Union(Me.GetRecord(Of RoleCustomModule).GroupJoin(Me.GetTableNonView(Of RoleModuleInherit).Where(Function(q) q.RoleNo = roleNo), Function(a) a.ModuleNo, Function(q) q.ModuleNo, Function(a, b) New With {Key .a = a, Key .grp1 = b}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, p) New With {Key .a = a.a, Key .grp1 = a.grp1, Key .p = p}).OrderBy(Function(a) a.a.ModuleName).Select(Function(x) New RoleModuleInherit With {.ModuleNo = x.a.ModuleNo, .ModuleName = x.a.ModuleName, .ReadData = 0, .CreateData = 0, .UpdateData = 0, .DeleteData = 0, .AuthData = 0, .VerifData = 0})).OrderBy(Function(p) p.ModuleName).ToList
        Return result
    End Function

    ''' <summary>
    ''' Assignment rows must match both roleNo and paymentMethodNo. A category checked for the role
    ''' under a different payment method therefore shows IsChecked 0.
    ''' </summary>
    Public Function GetPaymentMethodDiscountCategoryInherit(ByVal roleNo As Integer, paymentMethodNo As Integer) As List(Of PaymentMethodDiscountCategoryInherit)
        Return Me.GetRecord(Of DiscountCategory).GroupJoin(Me.GetTableNonView(Of PaymentMethodDiscountCategory).Where(Function(x) x.RoleNo = roleNo AndAlso x.PaymentMethodNo = paymentMethodNo), Function(p) p.CategoryID, Function(x) x.CategoryID, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(a) a.grp1.DefaultIfEmpty(), Function(a, b) New With {Key .p = a.p, Key .grp1 = a.grp1, Key .b = b}).Select(Function(x) New PaymentMethodDiscountCategoryInherit With {.CategoryID = x.p.CategoryID, .CategoryName = x.p.CategoryName, .IsChecked = If(x.b Is Nothing, 0, 1)}).OrderBy(Function(x) x.CategoryName).ToList
    End Function

    ''' <summary>
    ''' Mirrors the module method for "other modules": stored flags for the standard list, then
    ''' custom other modules added with all flags 0.
    ''' </summary>
    Public Function GetRoleOtherModuleInherit(ByVal roleNo As Integer) As List(Of RoleOtherModuleInherit)
        Dim result As List(Of RoleOtherModuleInherit)
        result = Me.GetRecord(Of OtherModule).GroupJoin(Me.GetTableNonView(Of RoleOtherModule).Where(Function(q) q.RoleNo = roleNo), Function(p) p.OtherModuleNo, Function(q) q.OtherModuleNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(b) b.grp1.DefaultIfEmpty(), Function(b, a) New With {Key .p = b.p, Key .grp1 = b.grp1, Key .a = a}).OrderBy(Function(a) a.p.OtherModuleName).Select(Function(x) New RoleOtherModuleInherit With {.OtherModuleNo = x.p.OtherModuleNo, .OtherModuleName = x.p.OtherModuleName, .ReadData = If(x.a Is Nothing, 0, x.a.ReadData), .CreateData = If(x.a Is Nothing, 0, x.a.CreateData), .UpdateData = If(x.a Is Nothing, 0, x.a.UpdateData), .DeleteData = If(x.a Is Nothing, 0, x.a.DeleteData), .AuthData = If(x.a Is Nothing, 0, x.a.AuthData), .VerifData = If(x.a Is Nothing, 0, x.a.VerifData)}).ToList
        ' Custom entries are joined against RoleCustomOtherModule, yet their flags are always 0.
        ' The merged list is re-sorted by OtherModuleName.
        result = result.Union(Me.GetRecord(Of CustomOtherModule).GroupJoin(Me.GetTableNonView(Of RoleCustomOtherModule).Where(Function(q) q.RoleNo = roleNo), Function(p) p.OtherModuleNo, Function(q) q.OtherModuleNo, Function(p, a) New With {Key .p = p, Key .grp1 = a}).SelectMany(Function(b) b.grp1.DefaultIfEmpty(), Function(b, a) New With {Key .p = b.p, Key .grp1 = b.grp1, Key .a = a}).OrderBy(Function(a) a.p.OtherModuleName).Select(Function(x) New RoleOtherModuleInherit With {.OtherModuleNo = x.p.OtherModuleNo, .OtherModuleName = x.p.OtherModuleName, .ReadData = 0, .CreateData = 0, .UpdateData = 0, .DeleteData = 0, .AuthData = 0, .VerifData = 0})).OrderBy(Function(p) p.OtherModuleName).ToList
        Return result
    End Function

#End Region

    ''' <summary>
    ''' Runs the ProductChecked stored procedure through Get_RecordBySQL and sorts the mapped rows
    ''' by ProductName in memory before returning them.
    ''' </summary>
    Public Function ProductChecked() As List(Of ProductChecked)
        Return Get_RecordBySQL(Of ProductChecked)("exec ProductChecked", {"ProductName"}).OrderBy(Function(p) p.ProductName).ToList
    End Function
End Class
End Namespace
