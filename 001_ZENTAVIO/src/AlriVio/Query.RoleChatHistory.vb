' Builds one role's chat-membership checklist from the Users table: users that the passed role
' rows name under the given role number come back checked, and all other users come back
' unchecked, merged and sorted by name.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.Common
Imports System.Transactions
Imports ZENTAVIO.SQLProvider.ZENTAVIOProvider
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Linq.Expressions
Imports System.Data.SqlClient
Imports System.Dynamic
Imports Newtonsoft.Json
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    ''' <summary>
    ''' For example, RoleNo 3 with RoleData {ani,3},{budi,5} and users ani, budi, citra yields ani
    ''' checked, then budi and citra unchecked.
    ''' </summary>
    Public Function CreateRoleChatUpdate(RoleNo As Integer, RoleData As List(Of RoleChat)) As List(Of RoleChatInherit)
        Dim DataInherit As List(Of RoleChatInherit) = Nothing
        Using BCx As New ZentavioDataContext(_SQLCon)
            Using TS As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                ' The users are only read here, so change tracking is switched off.
                BCx.ObjectTrackingEnabled = False
                BCx.Transaction = _Transac
                BCx.CommandTimeout = _TimeOut

                ' The in-memory name list becomes part of the database filter, so only users named
                ' in RoleData under this RoleNo are fetched.
                Dim ListUser = (From p In BCx.Users
                        Where (From q In RoleData
                        Where q.RoleNo = RoleNo
                        Select q.UserName).Contains(p.UserName) Order By p.UserName Select p).ToList

                    ' Runs in memory against the fetched users; each matching row gives a checked
                    ' entry.
                    DataInherit = (From p In ListUser
                                Group Join q In RoleData On p.UserName Equals q.UserName Into RoleChats = Group
                                From q In RoleChats.DefaultIfEmpty
                                Where q.RoleNo = RoleNo
                                Order By p.UserName
                                Select New RoleChatInherit With {.IsChecked = True, .NamaUser = p.UserName, .UserName = p.UserName, .RoleNo = RoleNo}).ToList

                ' Takes the complement of the first query: users not named under this RoleNo.
                Dim NewUser = (From p In BCx.Users
                            Where (From q In RoleData
                                Where q.RoleNo = RoleNo
                                Select q.UserName).Contains(p.UserName) = False Order By p.UserName Select New RoleChatInherit With {.IsChecked = False, .NamaUser = p.UserName, .UserName = p.UserName, .RoleNo = RoleNo}).ToList

                    ' NamaUser holds the same value as UserName, so this orders by user name.
                    DataInherit = (From p In DataInherit.Union(NewUser.ToList) Order By p.NamaUser).ToList

                TS.Complete()
            End Using

            BCx.Dispose()
        End Using
        Return DataInherit
    End Function
End Class
End Namespace
