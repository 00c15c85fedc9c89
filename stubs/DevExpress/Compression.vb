' Stand-in for DevExpress.Compression (DevExpress is not served by any registry here): zip archives
' written and read with System.IO.Compression. System.IO.Compression has no encryption, so
' EncryptionType and Password are kept but the entries are stored as a plain zip.
Imports System.IO

Namespace DevExpress.Compression

    Public Enum EncryptionType
        None = 0
        PkZip = 1
        Aes128 = 2
        Aes192 = 3
        Aes256 = 4
    End Enum

    ''' <summary>One entry of an archive.</summary>
    Public Class ZipItem
        Protected _Content As Byte()

        Public Property Name As String

        Friend Overridable Function GetContent() As Byte()
            Return _Content
        End Function

        Friend Sub New(name As String, content As Byte())
            Me.Name = name
            _Content = content
        End Sub

        ''' <summary>Writes the entry into the folder under its name, over any file there.</summary>
        Public Sub Extract(path As String)
            Directory.CreateDirectory(path)
            File.WriteAllBytes(IO.Path.Combine(path, Name), GetContent())
        End Sub
    End Class

    ''' <summary>An entry taken from a file on disk, read when the archive is saved.</summary>
    Public Class ZipFileItem
        Inherits ZipItem

        Private ReadOnly _FilePath As String

        Friend Sub New(filePath As String)
            MyBase.New(Path.GetFileName(filePath), Nothing)
            _FilePath = filePath
        End Sub

        Friend Overrides Function GetContent() As Byte()
            Return If(_Content, File.ReadAllBytes(_FilePath))
        End Function
    End Class

    ''' <summary>A zip archive: files added and saved, or an archive read and its entries extracted.</summary>
    Public Class ZipArchive
        Implements IEnumerable(Of ZipItem), IDisposable

        Private ReadOnly _Items As New List(Of ZipItem)

        Public Property EncryptionType As EncryptionType
        Public Property Password As String
        Public Property FileName As String

        Public Function AddFile(filePath As String) As ZipFileItem
            Dim item As New ZipFileItem(filePath)
            _Items.Add(item)
            Return item
        End Function

        Public Sub Save(path As String)
            Using stream As New FileStream(path, FileMode.Create), archive As New Global.System.IO.Compression.ZipArchive(stream, Global.System.IO.Compression.ZipArchiveMode.Create)
                For Each item In _Items
                    Dim content = item.GetContent()
                    Using entry = archive.CreateEntry(item.Name).Open()
                        entry.Write(content, 0, content.Length)
                    End Using
                Next
            End Using
            FileName = IO.Path.GetFileName(path)
        End Sub

        Public Shared Function Read(path As String) As ZipArchive
            Dim result As New ZipArchive() With {.FileName = IO.Path.GetFileName(path)}
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read), archive As New Global.System.IO.Compression.ZipArchive(stream, Global.System.IO.Compression.ZipArchiveMode.Read)
                For Each entry In archive.Entries
                    Using content As New MemoryStream(), entryStream = entry.Open()
                        entryStream.CopyTo(content)
                        result._Items.Add(New ZipItem(entry.FullName, content.ToArray()))
                    End Using
                Next
            End Using
            Return result
        End Function

        Public Function GetEnumerator() As IEnumerator(Of ZipItem) Implements IEnumerable(Of ZipItem).GetEnumerator
            Return _Items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _Items.Clear()
        End Sub
    End Class

End Namespace
