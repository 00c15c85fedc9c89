Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports GarvaRia
Imports GarvaRia.LANNEVELServer
Imports Xunit

''' <summary>The server's receive filter: how it cuts the frames ("#", length, message) out of what it reads.</summary>
Public Class FilterTests

    Friend Shared Function Frame(text As Object) As Byte()
        Dim body As New MemoryStream()
        Call New BinaryFormatter().Serialize(body, New Message With {.MessageText = text, .Key = Message.EnumKey.BroadCast})
        Return {CByte(AscW("#"c))}.Concat(BitConverter.GetBytes(CInt(body.Length))).Concat(body.ToArray()).ToArray()
    End Function

    <Fact>
    Public Sub JoinsASplitFrameAndSeparatesFramesReadTogether()
        Dim filter As New ReceiverFilterInherit(), rest As Integer
        Dim one = Frame("one"), two = Frame("two")

        Assert.Null(filter.Filter(one, 0, 20, True, rest))
        Assert.Equal(0, rest)
        Assert.Equal(20, filter.LeftBufferSize)
        Dim request = filter.Filter(one, 20, one.Length - 20, True, rest)
        Assert.Equal("one", request.Message.MessageText)
        Assert.Equal(0, rest)
        Assert.Equal(0, filter.LeftBufferSize)

        Dim both = two.Concat(one).ToArray()
        Assert.Equal("two", filter.Filter(both, 0, both.Length, True, rest).Message.MessageText)
        Assert.Equal(one.Length, rest)
        Assert.Equal("one", filter.Filter(both, two.Length, rest, True, rest).Message.MessageText)
        Assert.Equal(0, rest)

        ' a frame split inside its header, in two chunks shorter than the header
        Assert.Null(filter.Filter(one, 0, 3, True, rest))
        Assert.Null(filter.Filter(one, 3, 1, True, rest))
        Assert.Equal(0, rest)
        Assert.Equal(4, filter.LeftBufferSize)
        Assert.Equal("one", filter.Filter(one, 4, one.Length - 4, True, rest).Message.MessageText)
        Assert.Equal(0, rest)
    End Sub

    <Fact>
    Public Sub DropsBytesThatAreNoFrame()
        Dim filter As New ReceiverFilterInherit(), rest As Integer
        Dim noHeader = Text.Encoding.ASCII.GetBytes("no header in these bytes")
        Assert.Null(filter.Filter(noHeader, 0, noHeader.Length, True, rest))
        Assert.Equal(0, rest)
        Assert.Equal(0, filter.LeftBufferSize)

        ' a frame of length 0 is skipped, and what follows it is read
        Dim empty = New Byte() {35, 0, 0, 0, 0}.Concat(Frame("after")).ToArray()
        Assert.Null(filter.Filter(empty, 0, empty.Length, True, rest))
        Assert.Equal(empty.Length - 5, rest)
        Assert.Equal("after", filter.Filter(empty, 5, rest, True, rest).Message.MessageText)
    End Sub

    ''' <summary>A message carries text, an image, a group or a key, and the buddies and groups the server lists: a frame whose
    ''' message holds an object of another type is read as no request (the error it shows is closed here).</summary>
    <Fact>
    Public Sub ReadsNoFrameWhoseMessageHoldsAnotherType()
        Dim filter As New ReceiverFilterInherit(), rest As Integer
        Dim other = Frame(New Version(1, 2))
        Dim shown As New List(Of String)
        Using closer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each dialog In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(f) f.Modal).ToList()
                                            shown.Add(dialog.Text)
                                            dialog.Close()
                                        Next
                                    End Sub
            closer.Start()
            Assert.Null(filter.Filter(other, 0, other.Length, True, rest))
        End Using
        Assert.Equal(0, rest)
        Assert.Equal(1, shown.Count)
    End Sub

End Class
