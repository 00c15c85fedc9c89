Imports System.IO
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
            Using memoryStream As New MemoryStream(obj)
                memoryStream.Position = 0


                Return CType(binaryFormatter.Deserialize(memoryStream), Message)

            End Using


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Nothing

    End Function


End Module
