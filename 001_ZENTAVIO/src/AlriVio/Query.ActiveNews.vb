' Collects the news items active today for one user and merges them into one list. Inside a
' transaction scope built from the class's shared connection, transaction, timeout and isolation
' settings, it reads news addressed to the user by name and news marked for all users. When the
' user has a source number, it also reads news addressed to that source, then removes duplicates
' by news number.
Imports System.Data.SqlClient
Imports System.Transactions
Imports System.Web.HttpContext
Imports System.Data.Linq

Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports ZENTAVIO.AlriVio.SystemValidation
Imports System.Data.Common
Imports System.Data
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework
#Region "Login"
#Region "App"
#Region "News"
#Region "Select"
    Public Function SelectActiveNews(Users As User) As List(Of News)
        Dim allNews As List(Of News) = Nothing
        Using DB As New ZentavioDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' With tracking off the context is read-only, so the returned News entities are
                ' not change-tracked.
                DB.ObjectTrackingEnabled = False
                DB.Transaction = _Transac
                DB.CommandTimeout = _TimeOut
                ' Server time is used, and every filter compares only date parts, so both FromDate
                ' and ToDate days count as active; a news item from 15:00 on the 1st already shows
                ' at 09:00 that day.
                Dim dNow = GetServerDateTime()
                ' The group join followed by From over the group acts as an inner join, keeping
                ' only news with a detail row whose user name matches case-insensitively.
                Dim newsForAllUser = (From p In DB.News
                                      Group Join a In DB.NewsDetails On p.NewsNo Equals a.NewsNo Into grp1 = Group
                                      From a In grp1
                                      Where p.NewsSourceTypeNo.HasValue _
                                      AndAlso p.NewsSourceTypeNo = 1 _
                                      AndAlso p.IsAllUser = False _
                                      AndAlso dNow.Date >= p.FromDate.Date _
                                      AndAlso dNow.Date <= p.ToDate.Date _
                                      AndAlso a.UserName.ToUpper = Users.UserName.ToUpper
                                      Select p).ToList

                ' All-user news is not filtered on source type.
                Dim NewsForAll = (From p In DB.News
                                  Where p.IsAllUser _
                                  AndAlso dNow.Date >= p.FromDate.Date _
                                  AndAlso dNow.Date <= p.ToDate.Date
                                  Select p).ToList

                allNews = (newsForAllUser.Union(NewsForAll)).ToList

                If Users.UserSourceNo IsNot Nothing Then

                    Dim newsForUser = (From p In DB.News
                                       Group Join a In DB.NewsSourceDetails On p.NewsNo Equals a.NewsNo Into grp1 = Group
                                       From a In grp1
                                       Where p.NewsSourceTypeNo.HasValue _
                                       AndAlso p.NewsSourceTypeNo = 2 _
                                       AndAlso CInt(a.UserSourceNo) = Users.UserSourceNo _
                                       AndAlso dNow.Date >= p.FromDate.Date _
                                       AndAlso dNow.Date <= p.ToDate.Date
                                       Select p).ToList
                    ' Keeping the first item per NewsNo lets name and all-user entries win over
                    ' source entries with the same number.
                    allNews = allNews.Concat(newsForUser).GroupBy(Function(n) n.NewsNo).Select(Function(g) g.First()).ToList
                End If
                ' Without Complete the scope rolls back when disposed.
                Scope.Complete()
            End Using
            DB.Dispose()
        End Using
        Return allNews
    End Function


#End Region

#End Region
#End Region
#End Region

End Class

End Namespace
