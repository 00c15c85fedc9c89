Imports System.IO
Imports IxroRel.FileSystem.Folders
Imports Xunit

Public Class FolderLockTests

    Private Shared Function NewFolder() As String
        Dim root = Path.Combine(Path.GetTempPath(), "ixro-lock-" & Guid.NewGuid().ToString("N"))
        Dim folder = Path.Combine(root, "Secret")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "note.txt"), "kept")
        Return folder
    End Function

    <Fact>
    Public Sub LocksAndUnlocksWithThePassword()
        Dim folder = NewFolder()
        Dim fl As New FolderLock With {.DirectoryPath = folder, .LockType = FolderLock.Lock.ControlPanel}
        Assert.False(fl.HasPassword)
        Assert.True(fl.SetPassword("s3cret", "pet's name"))

        ' The folder now carries the Control Panel class id and holds the password file.
        Assert.False(Directory.Exists(folder))
        Assert.True(Directory.Exists(folder & ".{21EC2020-3AEA-1069-A2DD-08002B30309D}"))
        Assert.True(fl.HasPassword)
        Assert.Equal("pet's name", fl.PasswordHint())

        Assert.False(fl.PasswordValidation("wrong"))
        Assert.True(fl.PasswordValidation("s3cret"))
        Assert.True(Directory.Exists(folder))
        Assert.Equal("kept", File.ReadAllText(Path.Combine(folder, "note.txt")))
        Assert.Empty(Directory.GetFiles(folder, "*.xml"))
    End Sub

    <Fact>
    Public Sub ErrorPaths()
        Dim folder = NewFolder()
        Dim fl As New FolderLock With {.DirectoryPath = folder & "-missing", .LockType = FolderLock.Lock.RecycleBin}
        Assert.False(fl.SetPassword("pw", "hint"))
        ' A folder with no password file has no hint and accepts no password.
        fl.DirectoryPath = folder
        Assert.Equal("", fl.PasswordHint())
        Assert.False(fl.PasswordValidation("pw"))
        Assert.True(Directory.Exists(folder))
    End Sub
End Class
