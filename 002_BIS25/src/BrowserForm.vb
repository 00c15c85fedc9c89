''' <summary>
''' Shows a web page in a DevExpress form, picked on load by the Browser property: a fixed live-chat
''' page, a fixed news page, or the address in Url. Set Browser, and Url for Other, before the form
''' loads, because the load handler reads them only then. The fixed pages open only after a ping of
''' DomainName succeeds.
''' </summary>
Public Class BrowserForm

    Inherits DevExpress.XtraEditors.XtraForm

    Enum BrowserType
        LiveSupport = 1
        Iklan = 2
        Other = 3
    End Enum



    Private _tipe As BrowserType = BrowserType.LiveSupport
    Private _Url As String

    Public Property Browser() As BrowserType
        Get
            Return _tipe
        End Get
        Set(ByVal value As BrowserType)
            _tipe = value
        End Set
    End Property

    Public Property Url() As String
        Get
            Return _Url
        End Get
        Set(ByVal value As String)
            _Url = value
        End Set
    End Property

    Private Sub BrowserForm_FormClosed(ByVal sender As Object, ByVal e As  System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means each showing needs a new instance.
        Me.Dispose()
    End Sub

    Private Sub LiveSupportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then Call SetStatusLoading()
        Call SetFormIcon(Me)
        If _tipe = BrowserType.LiveSupport Then
            Me.Text = "Live Support"
            If CanPingDomain() Then
                WebBrowser1.Navigate("http://www.vendor.example/support/livechat")
            Else
                ' The live-support form stays open with an empty browser, while the news form
                ' below closes instead.
                MsgBox("Server not found", MsgBoxStyle.Critical, MessageboxTitle)
            End If
        ElseIf _tipe = BrowserType.Iklan Then
            Me.Text = "Live News"
            If CanPingDomain() Then
                WebBrowser1.Navigate("http://www.vendor.example/adsbis.html")
            Else
                Me.Close()
            End If
        ElseIf _tipe = BrowserType.Other Then
            Me.Text = "Browser"
            ' Other skips the ping check.
            WebBrowser1.Navigate(_Url)
        End If
        If Not Me.IsInitializing Then Call SetStatusReady()
    End Sub

    ''' <summary>
    ''' Ping and invalid-operation errors become False, while other exceptions still propagate.
    ''' </summary>
    Private Function CanPingDomain() As Boolean
        Try
            Return My.Computer.Network.Ping(DomainName)
        Catch ex As System.Net.NetworkInformation.PingException
            Return False
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function


End Class
