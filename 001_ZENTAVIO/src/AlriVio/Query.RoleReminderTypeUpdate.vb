' Builds, for one role, the full list of reminder types with a flag showing which ones the role
' already has. It reads both tables through a LINQ to SQL data context inside a transaction scope.
' The connection, scope option, isolation level, transaction and timeout all come from fields of
' Query.
Imports System
Imports PelsaNix
Imports PelsaNix.AdoNetOOP
Imports PelsaNix.iTextSharpHTML
Imports PelsaNix.POSIT
Imports PelsaNix.CalcFieldValue
Imports PelsaNix.Encrypt
Imports PelsaNix.EnumCollection
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Transactions
Imports PelsaNix.VTUtils
Imports PelsaNix.MultilanguageClass
Imports System.Text.RegularExpressions
Imports PelsaNix.Print
Imports CalcEngine
Imports System.Exception
Imports System.Data.Common
Imports PelsaNix.ServiceContract
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports PelsaNix.clsWebService
Imports System.Text.Encoding
Imports ZENTAVIO.AlriVio.TableInterface
Imports ZENTAVIO.AlriVio.Hanet


Namespace AlriVio
Partial Public Class Query : Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Inherit Role"
    ''' <summary>
    ''' Cập nhật Role cho Object
    ''' </summary>
    ''' <param name="RoleNo">Role số</param>
    Public Function CreateRoleReminderTypeUpdate(ByVal RoleNo As Integer) As List(Of RoleReminderTypeInherit)
        Dim List As List(Of RoleReminderTypeInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because rows are only read and projected into new
                ' RoleReminderTypeInherit objects, never written back.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut
                ' The join keeps only reminder types that have a RoleReminders row for RoleNo, so
                ' these are the checked entries; RoleNo itself is not set on them.
                List = (From p In db.ReminderTypes
                        Group Join q In db.RoleReminders
                        On p.ReminderTypeNo Equals q.ReminderTypeNo
                        Into grp = Group
                        From b In grp
                        Where b.RoleNo = RoleNo
                        Order By p.ReminderTypeNo
                        Select New RoleReminderTypeInherit With {.ReminderTypeNo = p.ReminderTypeNo, .ReminderName = p.ReminderName, .IsChecked = If(b Is Nothing, False, True)}).ToList()

                ' This is the complement: types with no RoleReminders row for RoleNo, unchecked
                ' and with RoleNo filled in, so the two lists never share a type.
                Dim List2 As List(Of RoleReminderTypeInherit) = (From p In db.ReminderTypes
                                                                 Where db.RoleReminders.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReminderTypeNo).Contains(p.ReminderTypeNo) = False
                                                                 Order By p.ReminderTypeNo
                                                                 Select New RoleReminderTypeInherit With {.IsChecked = False, .ReminderName = p.ReminderName, .ReminderTypeNo = p.ReminderTypeNo, .RoleNo = RoleNo}).ToList()
                ' The two lists are merged and re-sorted by name, so a checked "B" and an
                ' unchecked "A" come out as A then B.
                List = List.Union(List2.ToList()).OrderBy(Function(p) p.ReminderName).ToList()
                ' Completing the scope lets it commit; only reads run inside it.
                Scope.Complete()
            End Using
            db.Dispose()
        End Using
        Return List
    End Function
#End Region

End Class
End Namespace
