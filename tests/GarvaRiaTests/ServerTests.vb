Imports System.IO
Imports System.IO.Compression
Imports System.Threading
Imports GarvaRia
Imports GarvaRia.MPSClient
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ServerTests
    Const Port As Integer = 8265

    ''' <summary>Installs the server in a folder of its own, its port setting changed to the test port,
    ''' and starts it as the README does.</summary>
    Friend Shared Function StartServer(folder As String) As Process
        Dim build = AppDomain.CurrentDomain.BaseDirectory
        For Each name In {"GarvaRia.exe", "ValtaRa.dll", "SuperSocket.SocketBase.dll", "DevExpress.dll"}
            File.Copy(Path.Combine(build, name), Path.Combine(folder, name), True)
        Next
        File.WriteAllText(Path.Combine(folder, "GarvaRia.exe.config"), File.ReadAllText(Path.Combine(build, "GarvaRia.exe.config")).Replace(">8080<", ">" & Port & "<"))
        Dim info As New ProcessStartInfo("mono", "GarvaRia.exe") With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim server = Process.Start(info)
        Assert.Equal("GarvaRia server listening on port " & Port, server.StandardOutput.ReadLine())
        Return server
    End Function

    Friend Shared Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "garvaria-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Friend Shared Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim until = DateTime.Now.AddSeconds(15)
        Do Until condition()
            If DateTime.Now > until Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    ''' <summary>A client connected to the test server that keeps every message it receives.</summary>
    Friend Shared Function Connect(received As List(Of Message), Optional serverPort As Integer = Port) As Client
        Dim client As New Client("127.0.0.1", serverPort)
        AddHandler client.AfterReceivingMessage, Sub(sender, e)
                                                    Dim m = CType(sender, Client).Message
                                                    If m IsNot Nothing Then SyncLock received : received.Add(m) : End SyncLock
                                                End Sub
        client.Connect()
        Assert.True(client.Isconnected)
        Return client
    End Function

    Friend Shared Function Has(received As List(Of Message), key As Message.EnumKey, from As String, text As String) As Boolean
        SyncLock received
            Return received.Any(Function(m) m.Key = key AndAlso m.FromUserName = from AndAlso Equals(m.MessageText, text))
        End SyncLock
    End Function

    <Fact>
    Public Sub TwoClientsSignInTalkMakeAGroupAndLeave()
        Dim folder = NewFolder()
        Dim server = StartServer(folder)
        Try
            Dim toAlice As New List(Of Message), toBob As New List(Of Message), toCarol As New List(Of Message)
            Dim alice = Connect(toAlice), bob = Connect(toBob)
            Assert.True(alice.SignIn("alice", "secret"))
            Assert.True(bob.SignIn("bob", "secret"))
            Assert.Equal("alice", alice.MyBuddy.UserName)
            Assert.True(WaitFor(Function() alice.AllBuddy.Any(Function(b) b.UserName = "bob")))

            ' The host checks the password while signing in (BIS25 signs in to its database first);
            ' a refused sign-in sends nothing and the server lists no such user.
            Dim carol = Connect(toCarol), failed = False
            AddHandler carol.SigningInEventHandler, Sub(sender As Object, ByRef e As SigningInEventArgs) e.IsSucces = (CType(sender, Client).Password = "secret")
            AddHandler carol.FailedSignInEventHnadler, Sub(sender, e) failed = True
            Assert.False(carol.SignIn("carol", "wrong"))
            Assert.True(failed)
            Assert.False(carol.IsSignIn)

            ' A whisper reaches its addressee only; a broadcast reaches every other session.
            Assert.True(alice.SendDataToUser("hello bob", "bob"))
            Assert.True(WaitFor(Function() Has(toBob, Message.EnumKey.Whisper, "alice", "hello bob")))
            Assert.True(bob.SendData("hello all"))
            Assert.True(WaitFor(Function() Has(toAlice, Message.EnumKey.BroadCast, "bob", "hello all")))
            Assert.True(WaitFor(Function() Has(toCarol, Message.EnumKey.BroadCast, "bob", "hello all")))
            Assert.False(Has(toCarol, Message.EnumKey.Whisper, "alice", "hello bob"))
            Assert.DoesNotContain(alice.AllBuddy, Function(b) b.UserName = "carol")

            ' A new group gets the next number and is kept for its owner.
            alice.CreateGroup("Team")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.GroupName = "Team" AndAlso g.GroupNo = 1)))
            Assert.Equal("alice", alice.MyBuddy.UserName)
            ' The others are told of it under its own key, not as a session that connected.
            Assert.True(WaitFor(Function() Has(toBob, Message.EnumKey.CreateGroup, "alice", "Team")))
            Assert.False(Has(toBob, Message.EnumKey.SessionConnected, "alice", "Team"))
            ' Renaming the group renames it for the users put in it.
            alice.UpdateGroupNo(New Group("alice") With {.GroupNo = 1, .GroupName = "Team"}, "bob")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.FriendUserName = "bob")))
            alice.UpdateGroupName(New Group("alice") With {.GroupNo = 1, .GroupName = "Crew"})
            alice.UpdateStatus("Away")

            ' Leaving: the others are told, and the user leaves the server's list.
            alice.SignOut()
            Assert.False(alice.IsSignIn)
            alice.Disconnect()
            Assert.True(WaitFor(Function() toBob.Any(Function(m) m.Key = Message.EnumKey.SignOut) AndAlso Not bob.AllBuddy.Any(Function(b) b.UserName = "alice")))
            bob.Disconnect()
            carol.Disconnect()
        Finally
            server.Kill()
        End Try

        ' The users and the group are kept in the server's store beside it.
        Using store = ZipFile.OpenRead(Path.Combine(folder, "UserData"))
            Dim users = New StreamReader(store.GetEntry("UserData.xml").Open()).ReadToEnd()
            Assert.Contains("<UserName>alice</UserName>", users)
            Assert.Contains("<UserName>bob</UserName>", users)
            Assert.DoesNotContain("carol", users)
            Assert.Matches("<FriendUserName>bob</FriendUserName>\s*<GroupNo>1</GroupNo>\s*<GroupName>Crew</GroupName>", New StreamReader(store.GetEntry("GroupData.xml").Open()).ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub RestartedServerKeepsStatusAndGroups()
        Dim folder = NewFolder()
        Dim server = StartServer(folder)
        Dim received As New List(Of Message)
        Try
            Dim alice = Connect(received)
            Assert.True(alice.SignIn("alice", "secret"))
            alice.UpdateStatus("Busy")
            alice.CreateGroup("Team")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.GroupName = "Team")))
            alice.UpdateGroupNo(New Group("alice") With {.GroupNo = 1, .GroupName = "Team"}, "bob")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.FriendUserName = "bob" AndAlso g.GroupNo = 1)))
            alice.Disconnect()
        Finally
            server.Kill()
            server.WaitForExit()
        End Try

        server = StartServer(folder)
        Try
            Dim alice = Connect(received)
            Assert.True(alice.SignIn("alice", "secret"))
            Assert.Equal("Busy", alice.MyBuddy.Status)
            Assert.Contains(alice.MyGroup, Function(g) g.FriendUserName = "bob" AndAlso g.GroupName = "Team")
            alice.RemoveFromGroup("bob")
            Assert.True(WaitFor(Function() Not alice.MyGroup.Any(Function(g) g.FriendUserName = "bob")))
            alice.Disconnect()
        Finally
            server.Kill()
        End Try
    End Sub

    ''' <summary>A friend moved to another group keeps it after a restart, nothing else having been saved since.</summary>
    <Fact>
    Public Sub RestartedServerKeepsAFriendMovedToAnotherGroup()
        Dim folder = NewFolder()
        Dim server = StartServer(folder)
        Try
            Dim alice = Connect(New List(Of Message))
            Assert.True(alice.SignIn("alice", "secret"))
            alice.CreateGroup("Team")
            alice.CreateGroup("Crew")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.GroupName = "Crew" AndAlso g.GroupNo = 2)))
            alice.UpdateGroupNo(New Group("alice") With {.GroupNo = 1, .GroupName = "Team"}, "bob")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.FriendUserName = "bob")))
            alice.UpdateGroupNo(New Group("alice") With {.GroupNo = 2, .GroupName = "Crew"}, "bob")
            Assert.True(WaitFor(Function() alice.MyGroup.Any(Function(g) g.FriendUserName = "bob" AndAlso g.GroupNo = 2)))
            alice.Disconnect()
        Finally
            server.Kill()
            server.WaitForExit()
        End Try

        server = StartServer(folder)
        Try
            Dim alice = Connect(New List(Of Message))
            Assert.True(alice.SignIn("alice", "secret"))
            Dim bob = alice.MyGroup.Single(Function(g) g.FriendUserName = "bob")
            Assert.Equal({"2", "Crew"}, {CStr(bob.GroupNo), bob.GroupName})
            alice.Disconnect()
        Finally
            server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ClientsSigningInTogetherAreAllListed()
        Dim server = StartServer(NewFolder())
        Try
            Dim clients As New List(Of Client)
            For I As Integer = 1 To 8
                clients.Add(Connect(New List(Of Message)))
            Next
            Dim signIns As New List(Of Tasks.Task(Of Boolean))
            For Each client In clients
                Dim user = "user" & clients.IndexOf(client)
                signIns.Add(Tasks.Task.Run(Function() client.SignIn(user, "secret")))
            Next
            Assert.All(signIns, Sub(signIn) Assert.True(signIn.Result))
            Assert.True(WaitFor(Function() clients(0).AllBuddy.Count = clients.Count))
            For Each client In clients
                client.Disconnect()
            Next
        Finally
            server.Kill()
        End Try
    End Sub

    ''' <summary>A frame that comes in two reads, as a long one does, is joined; what the read did not fill is no part of it.</summary>
    <Fact>
    Public Sub ClientJoinsAFrameReadInTwoParts()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim received As New List(Of Message)
        Dim client = Connect(received, CType(listener.LocalEndpoint, Net.IPEndPoint).Port)
        Using server = listener.AcceptTcpClient()
            Dim frame = FilterTests.Frame("split")
            server.GetStream().Write(frame, 0, 20)
            Thread.Sleep(500)
            server.GetStream().Write(frame, 20, frame.Length - 20)
            Assert.True(WaitFor(Function() Has(received, Message.EnumKey.BroadCast, Nothing, "split")))
        End Using
        client.Disconnect()
        listener.Stop()
    End Sub

    ''' <summary>Every message from the server carries the signed-in users with their pictures, so one of 600 KB, as a
    ''' hundred users with their pictures make it, reaches the client whole.</summary>
    <Fact>
    Public Sub ClientReadsAMessageAsLargeAsTheUsersPictures()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim received As New List(Of Message)
        Dim client = Connect(received, CType(listener.LocalEndpoint, Net.IPEndPoint).Port)
        Using server = listener.AcceptTcpClient()
            Dim picture As New String("p"c, 600000)
            Dim frame = FilterTests.Frame(picture)
            server.GetStream().Write(frame, 0, frame.Length)
            Assert.True(WaitFor(Function() Has(received, Message.EnumKey.BroadCast, Nothing, picture)))
        End Using
        client.Disconnect()
        listener.Stop()
    End Sub

End Class
