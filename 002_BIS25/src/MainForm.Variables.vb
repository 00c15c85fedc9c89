' Holds the form's shared state: a listener thread bound to ListenTCP, a docking manager, module
' lists, a taskbar notifier, a lock object and a byte read buffer. Field initializers run when the
' form is constructed, before InitializeComponent in the constructor body.
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Define Var and Components"
#Region "Define Object"
    Private strText As String = ""
    Private intAwal As Integer = 0
    Private flash As New FlashWindows
    Public LockReadNewMessage As New Object
    Private _IsLogOut As Boolean = False


#End Region
#Region " Component Designer generated code "

    ''' <summary>
    ''' The thread is only created here, bound to ListenTCP; this code never starts it.
    ''' </summary>
    Private ListenThread As New System.Threading.Thread(AddressOf ListenTCP)
    Friend WithEvents Manager As New DevExpress.XtraBars.Docking2010.DocumentManager

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region
#Region "var Manager and Listen"
    Dim Milidetik As Integer = 250
    Private AllModules As List(Of ZENTAVIO.[Module]) = New List(Of ZENTAVIO.[Module])
    Private AllOtherModule As List(Of ZENTAVIO.OtherModule) = New List(Of ZENTAVIO.OtherModule)
    Private WithEvents Notifier As New TaskBarNotifier
#End Region

    Dim BYTES_TO_READ As Int32 = 255
    ''' <summary>
    ''' VB array bounds are inclusive, so with BYTES_TO_READ at 255 this buffer holds 256 bytes,
    ''' indices 0 through 255.
    ''' </summary>
    Dim readBuffer(BYTES_TO_READ) As Byte
    Dim Det As Integer = 0
    Dim IsShowTrialBox As Boolean = False

#End Region

End Class
