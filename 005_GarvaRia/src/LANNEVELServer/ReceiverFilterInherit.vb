' Rebuilds framed messages from the socket stream: each Filter call joins bytes held from earlier
' calls with the new chunk and waits for the header and the declared body length. It then turns
' the body into a Message wrapped in a StringRequestInherit. Partial data sits in _RemainByte,
' counted by _leftBufferSize, until Reset drops it, as it does on a missing marker or any
' exception.
Imports SuperSocket.SocketBase.Protocol

Namespace LANNEVELServer
Public Class ReceiverFilterInherit
    Implements IReceiveFilter(Of StringRequestInherit)


    ''' <summary>
    ''' ReDim takes an upper bound, so _inputBuffer gets MaxBufferSize + 1 bytes; a longer body
    ''' makes Array.Copy throw, and the catch turns that into a Reset.
    ''' </summary>
    Const MaxBufferSize As Integer = 522240
    Protected _inputBuffer As Byte()

  
    Private _leftBufferSize As Integer

    Private _nextReceiveFilter As IReceiveFilter(Of StringRequestInherit)

    ' Requet 가 앞 부분을 잘 리시브하고 게속해서 시블드 안오면 이 변수에 쌓아둠.
    Protected _bufferLastOffset As Integer

    Private _state As FilterState = FilterState.Normal


    '남은 바이트
    Private _RemainByte As Byte()
    Public Function Filter(readBuffer() As Byte, offset As Integer, length As Integer, toBeCopied As Boolean, ByRef rest As Integer) As StringRequestInherit Implements IReceiveFilter(Of StringRequestInherit).Filter
        Try
            Me._bufferLastOffset = 0
            Dim _inTemp(length - 1) As Byte

            ' Held bytes go first so the frame is rebuilt in arrival order; _bufferLastOffset
            ' marks where the new chunk starts.
            If Me._leftBufferSize > 0 Then
                ReDim _inTemp(length + Me._leftBufferSize - 1)
                Array.Copy(_RemainByte, _inTemp, _leftBufferSize)
                Me._bufferLastOffset = _leftBufferSize
            End If
            Array.Copy(readBuffer, offset, _inTemp, Me._bufferLastOffset, length)

            ' There are too few bytes for a header yet, so everything is kept and more is awaited;
            ' ReDim leaves one spare byte at the end of _RemainByte.
            If length + Me._leftBufferSize < SkipLength Then
                Me._leftBufferSize = Me._leftBufferSize + length
                ReDim Me._RemainByte(Me._leftBufferSize)
                Array.Copy(_inTemp, Me._RemainByte, Me._leftBufferSize)
                rest = 0
                Return Nothing
            End If

            Dim _headerByte(SkipLength) As Byte

            Array.Copy(_inTemp, 0, _headerByte, 0, SkipLength)
            ' The marker only has to appear somewhere in the header bytes, but the length is still
            ' read at the fixed offset HeaderByte.Length.
            Dim index As Integer = Array.IndexOf(_headerByte, HeaderByte(0))

            If index <= -1 Then
                rest = 0
                _inTemp = Nothing
                Reset()
                _headerByte = Nothing
                Return Nothing
            End If


            Dim _messageLength As Integer = BitConverter.ToInt32(_headerByte, HeaderByte.Length)


            ' A zero or negative length returns no request and reports the bytes after the header
            ' as unused, without clearing held bytes.
            If _messageLength <= 0 Then
                rest = length - SkipLength 'return left bufffer size
                _inTemp = Nothing
                _headerByte = Nothing
                Return Nothing
            End If

            'Is not enought
            If length + Me._leftBufferSize - SkipLength < _messageLength Then

                ' The body is incomplete, so the whole buffer, header included, is held and parsed
                ' again from its start on the next call.
                Me._leftBufferSize = Me._leftBufferSize + length
                ReDim Me._RemainByte(Me._leftBufferSize)

                Array.Copy(_inTemp, Me._RemainByte, Me._leftBufferSize)

                rest = 0
                _headerByte = Nothing
                Return Nothing
            End If


            ' Both branches give the same result: more bytes than the frame needs land here, and
            ' an exact fit goes to Else. With 3 bytes held, 20 new and a 10-byte body, rest = 23 -
            ' (10 + SkipLength).
            If _messageLength < (Me._leftBufferSize + length - SkipLength) Then
                Array.Copy(_inTemp, SkipLength, _inputBuffer, 0, _messageLength)
                Dim Obj As Message = byteToObject(_inputBuffer)
                rest = (LeftBufferSize + length) - (_messageLength + SkipLength)

                Dim req As New StringRequestInherit(Obj)
                Reset()
                _headerByte = Nothing
                Return req

            Else

                Array.Copy(_inTemp, SkipLength, _inputBuffer, 0, _messageLength)
                Dim Obj As Message = byteToObject(_inputBuffer)

                rest = (LeftBufferSize + length) - (_messageLength + SkipLength)
                Reset()
                Me._bufferLastOffset = 0
                _headerByte = Nothing

                Dim req As New StringRequestInherit(Obj)
                Return req

            End If

        Catch ex As Exception
            ' Any failure, including deserialization, discards held bytes and treats the chunk as
            ' used.
            Reset()
            rest = 0
            Return Nothing
        End Try

        Return Nothing

    End Function

    Public Sub New()
        ReDim Me._inputBuffer(MaxBufferSize)
    End Sub

    Public ReadOnly Property LeftBufferSize As Integer Implements IReceiveFilter(Of StringRequestInherit).LeftBufferSize
        Get
            Return Me._leftBufferSize
        End Get
    End Property

    Public ReadOnly Property NextReceiveFilter As IReceiveFilter(Of StringRequestInherit) Implements IReceiveFilter(Of StringRequestInherit).NextReceiveFilter
        Get
            Return Me._nextReceiveFilter
        End Get
    End Property

    ''' <summary>
    ''' ReDim to -1 leaves an empty array, not Nothing, for the next Filter call.
    ''' </summary>
    Public Sub Reset() Implements IReceiveFilter(Of StringRequestInherit).Reset


        Me._state = FilterState.Normal
        _leftBufferSize = 0
        ReDim Me._RemainByte(-1)

    End Sub

    Public ReadOnly Property State As FilterState Implements IReceiveFilter(Of StringRequestInherit).State
        Get
            Return Me._state
        End Get
    End Property
End Class
End Namespace
