Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Module GlobalModule
    Public Const DataHeader As Char = "#"
    Public HeaderByte As Byte() = System.Text.Encoding.ASCII.GetBytes(DataHeader)

    Public SkipLength As Integer = 4 + HeaderByte.Length

    Public ReadOnly EncryptionPassword As String = "<encryption-password>"

    Public Function ObjectToByte(ByVal obj As Object) As Byte()
        If obj Is Nothing Then Return Nothing

        Dim binaryFormatter As New BinaryFormatter()
        binaryFormatter.AssemblyFormat = System.Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple
        Using memoryStream As New MemoryStream()
            binaryFormatter.Serialize(memoryStream, obj)
            Return memoryStream.ToArray()
        End Using
    End Function

    Public Function byteToObject(ByVal obj As Byte()) As Message
        Try

            If obj Is Nothing Then Return Nothing
            Dim binaryFormatter As New BinaryFormatter()

            binaryFormatter.AssemblyFormat = System.Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple
            binaryFormatter.Binder = New MessageBinder()
            Using memoryStream As New MemoryStream(obj)
                memoryStream.Position = 0


                Return CType(binaryFormatter.Deserialize(memoryStream), Message)

            End Using


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' The types that the client and the server put in a message: the Message with its key, the text, image, group or key
    ''' it carries, and the buddies (with the contract's contact list) and groups it lists. Any other type named in the bytes is
    ''' refused before an object of it is made.
    ''' </summary>
    Private Class MessageBinder
        Inherits SerializationBinder

        Private Shared ReadOnly MessageTypes As Type() = {GetType(Message), GetType(Message.EnumKey), GetType(Buddy), GetType(Group), GetType(List(Of Buddy)), GetType(List(Of Group)), GetType(ArrayList)}

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            For Each MessageType As Type In MessageTypes
                If MessageType.FullName = typeName Then Return MessageType
            Next
            Throw New SerializationException("A message cannot carry " & typeName)
        End Function
    End Class


End Module
