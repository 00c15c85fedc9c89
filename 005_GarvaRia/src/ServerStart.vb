''' <summary>
''' Starts the LAN messaging server with its users and groups kept in XML beside the program, on the
''' port of the setting ServerPort (8080, where the chat client looks by default), until the process is stopped.
''' </summary>
Module ServerStart
    Sub Main()
        Dim Server As New LANNEVELServer.AppServerInherit With {.DBType = LANNEVELServer.AppServerInherit.DatabaseType.XML}
        If Not Server.Setup(My.Settings.ServerPort) OrElse Not Server.Start() Then
            Console.WriteLine("GarvaRia server could not start on port " & My.Settings.ServerPort)
            Environment.Exit(1)
        End If
        Console.WriteLine("GarvaRia server listening on port " & My.Settings.ServerPort)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
