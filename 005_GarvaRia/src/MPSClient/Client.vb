Imports System.Net.Sockets
Imports System.Net.Sockets.TcpClient
Imports System.Net.Sockets.NetworkStream
Imports System.Text
Imports System.Threading

''' <summary>
''' Namespace Class Client ini adalah class untuk membuat objek client yang di pakai. bekerja berdasarkan protokol komunikasi yang di buat sendiri
''' </summary>
Namespace MPSClient
Public Class Client
    Protected Tcp As TcpClient
    Protected TimerDelegate As TimerCallback = New TimerCallback(AddressOf Listening)
    Protected TimerItem As Timer = Nothing
    Protected PingTimerDelegate As TimerCallback = New TimerCallback(AddressOf Pinging)
    Protected PingTimerItem As Timer = Nothing
    Protected PingMiliDetik As Integer = 30000
    Dim SessionID As String '' Session ID ini di dapat dari server pada Message.EnumKey.SessionConnected
    Const MaxBufferSize As Integer = 15360
    Protected _bufferLastOffset As Integer
    Protected _inputBuffer() As Byte
    Private _SyncObject As New Object()
    Private _leftBufferSize As Int32
    Private _RemainByte() As Byte
    Private autoEvent As New AutoResetEvent(False)
    Dim _IP As String
    Dim _Port As Integer
    Private _Username As String
    Dim _Password As String
    Dim _IsSignIn As Boolean = False
    Protected Milidetik As Integer = 250
    Dim PingCount As Integer = 0 '' apabila Ping Count > 10 ( server terdeteksi DC ) Maka Disconnect()
    Private _AllBuddy As List(Of Buddy)
    Private _MyGroup As List(Of Group)
    Private _AllGroup As List(Of Group)
#Region "Term Property"

    ''' <summary>
    ''' Property Yang Digunakan Untuk SendData True/False
    ''' </summary>
    Public Property Message As Message

    ''' <summary>
    ''' Group milik user ( Group yang di Owner ini hanya yang connect )
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property MyGroup As List(Of Group)
        Get
            Dim grp As List(Of Group) = (From p As Group In _AllGroup
                                         Where p.UserName = _Username
                                         Select p).ToList

            If grp IsNot Nothing Then Return grp
            Return New List(Of Group)
        End Get
    End Property

    ''' <summary>
    ''' Property Khusus Buddy Milik User Sendiri
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property MyBuddy As Buddy
        Get
            If _AllBuddy IsNot Nothing Then
                Dim result As Buddy = (From p In _AllBuddy
                                       Where p.UserName = _Username And p.SessionID = SessionID
                                       Select p).FirstOrDefault
                Return result
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Property All Buddy System ( Semua Buddy Yang Terkoneksi Ke Server )
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property AllBuddy As List(Of Buddy)
        Get
            Return _AllBuddy
        End Get

    End Property

    ''' <summary>
    ''' Property Ini Untuk Menunjukan Good/Bad Connection
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Isconnected() As Boolean
        Get
            Return Tcp.Connected
        End Get
    End Property

    ''' <summary>
    ''' Property Yang Digunakan Menunjukan Apakah Client Sudah SignIn / SignOut
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property IsSignIn As Boolean
        Get
            Return _IsSignIn
        End Get

    End Property

    ''' <summary>
    ''' PenyImpanan Password Untuk Semua Proses
    ''' </summary>
    ''' <value>Password</value>
    ''' <returns>Password</returns>
    Public Property Password As String
        Set(value As String)
            _Password = value
        End Set
        Get
            Return _Password
        End Get
    End Property

    ''' <summary>
    ''' PenyImpanan Username Untuk Semua Proses
    ''' </summary>
    ''' <value>UserName</value>
    ''' <returns>UserName</returns>
    Public Property UserName As String
        Set(value As String)
            _Username = value
        End Set
        Get
            Return _Username
        End Get
    End Property

    ''' <summary>
    ''' PenyImpanan IP Untuk Semua Proses
    ''' </summary>
    ''' <returns>IP</returns>
    Public ReadOnly Property IP As String
        Get
            Return _IP
        End Get
    End Property

    ''' <summary>
    ''' PenyImpanan Port Untuk Semua Proses
    ''' </summary>
    ''' <returns>Port</returns>
    Public ReadOnly Property Port As Integer
        Get
            Return _Port
        End Get
    End Property
#End Region

#Region "Event Client"

    ''' <summary>
    ''' Event ketika client sudah di disconnect
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    Public Event DisConnectEventHandler(ByVal Sender As Object, e As EventArgs)

    ''' <summary>
    ''' Event Sebelum Melakukan Pengiriman Client, Semua Data di Jamin Aman, Termasuk Diadakan Pengecualian
    ''' Terhadap Pengiriman Data
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="sender"></param>
    ''' <remarks>Thread Safe</remarks>
    Public Event BeforeSend(sender As Object, ByRef e As BeforeSendEventArgs)

    ''' <summary>
    ''' Event Sesudah Mengirim Data, Client Terkirim Satu TCP Paket
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Thread Safe</remarks>
    Public Event AfterSend(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Event Koneksi Terhadap Server Berhasil Kesambung Socketnya
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Thread Safe</remarks>
    ''' <example>
    ''' Addhandler.SuccessConnect(SuccessCon_Client)
    ''' Sub SuccessCon_Client(Sender As Object, e as EventArgs
    ''' End sub
    ''' </example>
    Public Event SuccessConnectEventHandler(ByVal sender As Object, e As EventArgs)

    ''' <summary>
    ''' Event Yang DI Panggila Apabila Koneksi ke Server Gagal / Salah IP / Socket dan Lain-Lain
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="sender"></param>
    Public Event FailedConnectEventHnadler(ByVal sender As Object, e As ConnectedErrorEventArgs)

    ''' <summary>
    ''' Event ketika client disconnect after diconnect / Tanpa di panggil SignOut = True / None (SignOut#False)
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    Public Event DisconnectUnExpectedlyEventHandler(ByVal Sender As Object, e As EventArgs)

    ''' <summary>
    ''' Event apabila proses Sign Pertama kali ketika Dimulai / Sebelum Sign, 
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="sender"></param>
    Public Event SigningInEventHandler(ByVal sender As Object, ByRef e As SigningInEventArgs)

    ''' <summary>
    ''' Event yang dipanggil apabila SignIn  server sudah di balas dengan berhasil
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event SuccessSignInEventHandler(ByVal sender As Object, e As EventArgs)

    ''' <summary>
    ''' event yang dipanggil apabila server balasan tidak diperoleh
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event FailedSignInEventHnadler(ByVal sender As Object, e As EventArgs)

    ''' <summary>
    ''' Event ketika Proses SignOut Dimulai
    ''' User Message Akan Di Hapus Dari Server proses ini menunggu apakah terhapus di server atau tidak
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="sender"></param>
    Public Event SigningOutEventHandler(ByVal sender As Object, e As EventArgs)

    ''' <summary>
    ''' Event Ketika Proses SignOut Di Jalankan ( Client Di Hapus )
    ''' </summary>
    ''' <param name="sender">Object Yang Mengirim</param>
    ''' <param name="e">Argument Yang Di Kirim</param>
    ''' <remarks>nothing</remarks>
    Public Event SignOutEventHandler(ByVal sender As Object, e As EventArgs)

    Public Event ProtocolErrorEventhandler(ByVal sender As Object, e As ProtocolErrorEventArgs)
#End Region


#Region "Koneksi Letak Di Sini "

    ''' <summary>
    ''' Konstruktor Default Client
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        Tcp = New TcpClient()
    End Sub

    ''' <summary>
    ''' Konstruktor Dengan Parameter IP Dan Port
    ''' </summary>
    ''' <param name="ip"></param>
    ''' <param name="Port"></param>
    Public Sub New(ip As String, Port As Integer)
        _IP = ip
        _Port = Port
        Tcp = New TcpClient()
    End Sub

    ''' <summary>
    ''' Proses Dispose Dengan Disconnect Dari Server
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()
        If Tcp IsNot Nothing Then Tcp.Close()
    End Sub

    ''' <summary>
    ''' Proses Meny-Connect ke SERVER, ( no sign in here )
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Connect()
        Try
            Tcp.Connect(_IP, _Port)
            TimerItem = New Timer(TimerDelegate, Nothing, 0, Milidetik)
            PingTimerItem = New Timer(PingTimerDelegate, autoEvent, PingMiliDetik, PingMiliDetik)
            RaiseEvent SuccessConnectEventHandler(Me, New EventArgs)
        Catch ex As Exception
            RaiseEvent FailedConnectEventHnadler(Me, New ConnectedErrorEventArgs(ex))
        End Try

    End Sub

    Public Sub Disconnect()
        Try
            If TimerItem IsNot Nothing Then TimerItem.Dispose()
            If PingTimerItem IsNot Nothing Then PingTimerItem.Dispose()
            If autoEvent IsNot Nothing Then autoEvent.Dispose()
            If Tcp.Connected Then Tcp.GetStream.Close()
            Tcp.Close()
            PingCount = 0
            RaiseEvent DisConnectEventHandler(Me, New EventArgs)
        Catch ex As Exception
            '' none , Lanjutkan Receive Send , new connection dll
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' SignIn Here, // This Procedure Send To Server Client login, for already connect to server
    ''' </summary>
    ''' <returns>True If Success Send Username And Password</returns>
    Public Function SignIn() As Boolean
        Try
            If Isconnected() Then
                Dim SignInEventsArgs As New SigningInEventArgs()
                RaiseEvent SigningInEventHandler(Me, SignInEventsArgs)
                If SignInEventsArgs.IsSucces Then
                    _IsSignIn = True
                    SendData(_Username, Message.EnumKey.SignIn)
                    Dim I As Integer = 0
                    Do While MyBuddy Is Nothing ''Jika MyBuddy Sudah Didapatkan Sign In nya Terbukti Berhasil Di Server, Atau Sudah Terdeteksi
                        autoEvent.WaitOne(500)
                        I += 1
                        If I = 30 Then
                            _IsSignIn = False
                            RaiseEvent FailedSignInEventHnadler(Me, New EventArgs)
                            Exit Do
                        End If
                    Loop

                    If _IsSignIn Then
                        RaiseEvent SuccessSignInEventHandler(Me, New EventArgs)
                        Return True
                    Else
                        Return False
                    End If
                Else
                    _IsSignIn = False
                    RaiseEvent FailedSignInEventHnadler(Me, New EventArgs)
                End If
            Else
                _IsSignIn = False
                RaiseEvent FailedSignInEventHnadler(Me, New EventArgs)
            End If
            Return False
        Catch ex As Exception
            _IsSignIn = False
            RaiseEvent FailedSignInEventHnadler(Me, New EventArgs)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Argument Passing UserName And Password
    ''' </summary>
    ''' <param name="UserName">str username </param>
    ''' <param name="Password"></param>
    ''' <returns></returns>
    Public Function SignIn(UserName As String, Password As String) As Boolean
        _Username = UserName
        _Password = Password

        Return SignIn()
    End Function

    Public Sub SignOut()
        _IsSignIn = False

        RaiseEvent SigningOutEventHandler(Me, New EventArgs)
        RaiseEvent SignOutEventHandler(Me, New EventArgs)
    End Sub

    Public Event AfterReceivingMessage(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Procedure Ini untuk men setup After Event Ini
    ''' </summary>
    ''' <param name="sender">Object Client</param>
    ''' <param name="e">Argument Event</param>
    ''' <remarks></remarks>
    Private Sub AfterReceiving(sender As Object, e As EventArgs) Handles Me.AfterReceivingMessage
        '' message ini akan di panggil apabila client mendapatkan message
        '' Talk
        '' doing Anything
        '' Dan Lain Lain
    End Sub
    Public Event BeforeReceivingMessage(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub BeforeReceiving(sender As Object, e As EventArgs) Handles Me.BeforeReceivingMessage

    End Sub

    Public Function SendData(data As Object, Optional Type As Message.EnumKey = Message.EnumKey.BroadCast) As Boolean
        If Isconnected() Then ''  Jika Server Terhubung Maka Berikan Perintah Untuk Mengirim
            Try
                Dim NetStream As NetworkStream = Tcp.GetStream
                Dim _Message As New GarvaRia.Message
                _Message.MessageText = data
                _Message.FromUserName = Me.UserName
                _Message.Key = Type

                Dim MessagebyteArray As Byte()
                Dim SendEventArgs As New BeforeSendEventArgs
                RaiseEvent BeforeSend(Me, SendEventArgs)
                If Not SendEventArgs.Cancel Then '' Apakah Di Cencel ?
                    MessagebyteArray = GlobalModule.ObjectToByte(_Message)

                    Dim _SendBuffer As List(Of Byte) = MessagebyteArray.ToList
                    Dim BufferLength As Byte() = BitConverter.GetBytes(MessagebyteArray.Length)
                    _SendbUffer.InsertRange(0, BufferLength)
                    _SendBuffer.Insert(0, GlobalModule.HeaderByte(0))

                    NetStream.Write(_SendBuffer.ToArray, 0, _SendBuffer.ToArray.Length)
                    RaiseEvent AfterSend(Me, New EventArgs) ''' Jika Data Terkirim Baru Nyalakan Event Ini
                    BufferLength = Nothing
                    _SendBuffer = Nothing
                End If
                _Message = Nothing
                MessagebyteArray = Nothing
                Return True ''' Operasi Berhasil
            Catch ex As Exception ''' Jika Ada Error Maka Operasi Apabila Terjadi Error
                RaiseEvent ProtocolErrorEventhandler(Me, New ProtocolErrorEventArgs(ex))
                Return False
            End Try
        End If
        Return False
    End Function

    Public Function SendDataToUser(data As Object, ToUser As String, Optional Type As Message.EnumKey = Message.EnumKey.Whisper) As Boolean
        If Isconnected() Then
            Try
                Dim NetStream As NetworkStream = Tcp.GetStream

                Dim _Message As New GarvaRia.Message
                _Message.MessageText = data
                _Message.FromUserName = Me.UserName
                _Message.SendTo = ToUser
                _Message.Key = Type

                Dim MessagebyteArray As Byte()
                Dim SendEventArgs As New BeforeSendEventArgs
                RaiseEvent BeforeSend(Me, SendEventArgs)
                If Not SendEventArgs.Cancel Then
                    MessagebyteArray = GlobalModule.ObjectToByte(_Message)

                    Dim _SendBuffer As List(Of Byte) = MessagebyteArray.ToList
                    Dim BufferLength As Byte() = BitConverter.GetBytes(MessagebyteArray.Length)
                    _SendbUffer.InsertRange(0, BufferLength)
                    _SendBuffer.Insert(0, GlobalModule.HeaderByte(0))

                    NetStream.Write(_SendBuffer.ToArray, 0, _SendBuffer.ToArray.Length)
                    RaiseEvent AfterSend(Me, New EventArgs)
                    BufferLength = Nothing
                    _SendBuffer = Nothing
                End If
                _Message = Nothing
                MessagebyteArray = Nothing
                Return True
            Catch ex As Exception
                RaiseEvent ProtocolErrorEventhandler(Me, New ProtocolErrorEventArgs(ex))
                Return False
            End Try
        End If
        Return False
    End Function
    Private Sub Listening(State As Object)
        If Isconnected() Then
            SyncLock _SyncObject '' Jika Save Cukup Ini
                Try
                    _inputBuffer = New Byte(MaxBufferSize) {}
                    RaiseEvent BeforeReceivingMessage(Me, New EventArgs)

                    Dim ns As NetworkStream = Tcp.GetStream
                    Dim readBuffer() As Byte = New Byte(Tcp.ReceiveBufferSize) {}
                    Dim count As Integer = ns.Read(readBuffer, 0, readBuffer.Length)
                    Dim rest As Integer = count
                    Dim offset As Integer = count
                    While rest > 0

                        _Message = Filter(readBuffer, count - rest, offset, rest)
                        offset = rest
                        If _Message Is Nothing Then
                            Exit Sub
                        Else
                            '' Checking In Here Baby
                            _AllBuddy = _Message.ConnectedBuddy
                            _AllGroup = _Message.ListGroup
                            PingCount = 0
                            If _Message.Key = Message.EnumKey.ReceivePing Then
                                '' Do nothing
                            ElseIf _Message.Key = Message.EnumKey.Ping Then
                                SendData("", Message.EnumKey.ReceivePing)
                            ElseIf _Message.Key = Message.EnumKey.SessionConnected AndAlso SessionID Is Nothing Then
                                SessionID = CStr(_Message.MessageText)
                            End If

                            '' End of checking
                            RaiseEvent AfterReceivingMessage(Me, New EventArgs)
                        End If
                    End While
                    ns.Flush()
                    _inputBuffer = Nothing
                    readBuffer = Nothing
                Catch ex As Exception
                    Reset()
                    RaiseEvent ProtocolErrorEventhandler(Me, New ProtocolErrorEventArgs(ex))
                End Try
            End SyncLock
        End If
    End Sub
    Function Filter(readBuffer() As Byte, offset As Integer, length As Integer, ByRef rest As Integer) As Message
        _bufferLastOffset = 0

        Dim _TotalBuffer() As Byte = New Byte(length) {}
        If _leftBufferSize > 0 Then
            _TotalBuffer = New Byte(length + _RemainByte.Length) {}
            Array.Copy(_RemainByte, _TotalBuffer, _leftBufferSize)
            _bufferLastOffset = _leftBufferSize
        End If
        Array.Copy(readBuffer, offset, _TotalBuffer, _bufferLastOffset, length)
        If length + _leftBufferSize < GlobalModule.SkipLength Then
            If _TotalBuffer(0) = GlobalModule.HeaderByte(0) Then '' Keep The Start Of A Frame
                _leftBufferSize += length
                _RemainByte = New Byte(_leftBufferSize) {}
                Array.Copy(_TotalBuffer, _RemainByte, _leftBufferSize)
            Else
                Reset() '' Reject 
            End If
            rest = 0
            _TotalBuffer = Nothing
            Return Nothing

        End If
        Dim _headerByte() As Byte = New Byte(GlobalModule.SkipLength) {}
        Array.Copy(_TotalBuffer, 0, _headerByte, 0, GlobalModule.SkipLength)
        Dim Index As Integer = Array.IndexOf(_headerByte, GlobalModule.HeaderByte(0))
        If Index <= -1 Then
            rest = 0
            _TotalBuffer = Nothing
            _headerByte = Nothing
            Reset() '' Reject 
            Return Nothing

        End If

        Dim _Bufferlength As Integer = BitConverter.ToInt32(_headerByte, GlobalModule.HeaderByte.Length)
        If _Bufferlength <= 0 Then
            rest = length - GlobalModule.SkipLength
            _TotalBuffer = Nothing
            Reset()
            _headerByte = Nothing
            Return Nothing
        End If
        If (length - GlobalModule.SkipLength) + _leftBufferSize < _Bufferlength Then
            _leftBufferSize += length
            _RemainByte = New Byte(_LeftBufferSize) {}
            Array.Copy(_TotalBuffer, _RemainByte, _LeftBufferSize)
            rest = 0
            _TotalBuffer = Nothing
            _headerByte = Nothing
            Return Nothing
        Else
            If _inputBuffer.Length <= _Bufferlength Then _inputBuffer = New Byte(_Bufferlength) {} '' Grown for a message larger than the buffer each read starts with (the users' pictures)
            If _Bufferlength < _leftBufferSize + length - GlobalModule.SkipLength Then
                ''   Masukan Ke _Inputbuffer Langsung Buat Parsing Data
                Array.Copy(_TotalBuffer, GlobalModule.SkipLength, _inputBuffer, 0, _Bufferlength)
                Dim castArg As Message
                castArg = GlobalModule.byteToObject(_inputBuffer)
                rest = _leftBufferSize + length - (_Bufferlength + GlobalModule.SkipLength)
                Reset() '' Alasan Kenapa Rest Di Set 000000 Karena di Gunakan Untuk While Bisa Di bedakan Antara Offset dan Rest
                _TotalBuffer = Nothing
                _headerByte = Nothing
                Return castArg


            Else
                Array.Copy(_TotalBuffer, GlobalModule.SkipLength, _inputBuffer, 0, _Bufferlength)
                Dim castArg As Message
                castArg = GlobalModule.byteToObject(_inputBuffer)
                rest = _leftBufferSize + length - (_Bufferlength + GlobalModule.SkipLength)
                Reset() '' Alasan Kenapa Rest Di Set 000000 Karena di Gunakan Untuk While Bisa Di bedakan Antara Offset dan Rest
                _TotalBuffer = Nothing
                _headerByte = Nothing
                Return castArg
            End If
        End If

    End Function

    Private Sub Reset()
        _leftBufferSize = 0
        _RemainByte = New Byte() {}

    End Sub
    Public Sub SendPing()
        SendData("PING", Message.EnumKey.Ping)
    End Sub
    Private Sub Pinging(state As Object)
        PingCount += 1

        SendPing()
        If PingCount > 10 Then ''' Jika Sudah 10 Kali Tidak Ada Response Pada Server Maka Di Anggap DC 
            _IsSignIn = False
            Disconnect()

            RaiseEvent DisconnectUnExpectedlyEventHandler(Me, New EventArgs)
        End If
    End Sub

    Public Sub UpdateImage(Image As Byte())
        SendData(Image, Message.EnumKey.UpdateImage)
    End Sub

    Public Sub UpdateDisplayName(Name As String)
        SendData(Name, Message.EnumKey.UpdateDisplayName)
    End Sub

    Public Sub UpdateGroupNo(Grp As Group, ToUserName As String)
        SendDataToUser(Grp, ToUserName, Message.EnumKey.UpdateGroupNo)
    End Sub

    Public Sub UpdateGroupName(Group As Group)
        SendData(Group, Message.EnumKey.UpdateGroupName)
    End Sub

    Public Sub CreateGroup(Name As String)
        SendData(Name, Message.EnumKey.CreateGroup)
    End Sub

    Public Sub UpdateStatus(Status As String)
        SendData(Status, Message.EnumKey.UpdateStatus)
    End Sub

    Public Sub UpdateCustomStatus(Status As String)
        SendData(Status, Message.EnumKey.UpdateCustomStatus)
    End Sub

    Public Sub RemoveFromGroup(ToUser As String)
        SendDataToUser(Message.EnumKey.DeleteGroupNo, ToUser, Message.EnumKey.DeleteGroupNo)
    End Sub
End Class

End Namespace
