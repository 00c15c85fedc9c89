' Adds to MainForm the fields for a threading timer, an update-info thread, a new-version form, a
' TCP client and a carriage-return message delimiter.
Imports BIS25.BI.Accounts.UI

Imports BIS25.BI.System.UI

Imports System.Net.Sockets
Imports System.Threading
Imports DevExpress.XtraBars.Docking2010
Imports BIS25.BI.CRM.UI

Imports BIS25.BI.Backup
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Partial Public Class MainForm

    ''' <summary>
    ''' A System.Threading.Timer runs its callback on a thread-pool thread, not the UI thread.
    ''' </summary>
    Private TimerItem As System.Threading.Timer
    Private GetUpdateInfoThread As System.Threading.Thread
    Private frmNewVersionInfo As NewVersionInfoForm
    Private client As TcpClient
    Private Const MESSAGE_DELIMITER As Char = ControlChars.Cr
End Class
