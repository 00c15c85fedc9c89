' Finishes a pending update when started with the argument the code looks for. Every top-level
' file in the application folder whose name starts with "tmp" replaces its counterpart without
' that text. Images and icons are then moved into an Icon subfolder, and a renamed executable, if
' any, is started. The form never appears, because the load handler always ends the process.
Imports System.IO

Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Element 0 is the program's own path, so Length is at least 1 and this check passes on
        ' any normal start; the real gate is the exact-match search below.
        Dim args() As String = Environment.GetCommandLineArgs()
        If args.Length > 0 Then
            Dim yes = From p As String In args
                      Where p = "xhasd123"
                      Select p
            ' With no matching argument nothing is touched and execution falls through to End.
            If yes.Count > 0 Then
                ' Waits two seconds before showing the message and touching any file.
                Threading.Thread.Sleep(2000)
                MsgBox("Update Finish. Please wait until restart")
                'run
                Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
                ' The list is captured before the loop, so renaming files inside the loop does not
                ' change what is iterated.
                files = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {"*.dll"})

                For j = 0 To files.Count - 1
                    Dim f As New FileInfo(files(j))
                    ' Uppercasing both sides makes this skip of the running program's own file
                    ' name case-insensitive.
                    If f.Name.ToUpper = (My.Application.Info.AssemblyName & ".exe").ToUpper Then
                        'pass
                    Else
                        ' Only names whose first three characters are exactly "tmp" are processed;
                        ' other files of the type are left alone.
                        If Strings.Left(f.Name, 3) = "tmp" Then
                            ' The target is removed first so the rename cannot collide with it.
                            ' Replace drops every "tmp" in the name, not only the prefix:
                            ' "tmpCore.dll" becomes "Core.dll", and "tmpa_tmp.dll" becomes
                            ' "a_.dll".
                            If My.Computer.FileSystem.FileExists(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))) Then My.Computer.FileSystem.DeleteFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")))
                            My.Computer.FileSystem.RenameFile(f.FullName, f.Name.Replace("tmp", ""))
                        End If

                    End If

                Next

                files = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {"*.jpg"})

                For j = 0 To files.Count - 1
                    Dim f As New FileInfo(files(j))
                    If f.Name.ToUpper = (My.Application.Info.AssemblyName & ".exe").ToUpper Then
                        'pass
                    Else
                        If Strings.Left(f.Name, 3) = "tmp" Then
                            If My.Computer.FileSystem.FileExists(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))) Then My.Computer.FileSystem.DeleteFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")))
                            My.Computer.FileSystem.RenameFile(f.FullName, f.Name.Replace("tmp", ""))
                            ' After the rename, the image is moved into the Icon subfolder,
                            ' overwriting any file of the same name, e.g. "tmplogo.jpg" to
                            ' "Icon\logo.jpg".
                            My.Computer.FileSystem.MoveFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")), f.DirectoryName & "\" & "Icon" & "\" & f.Name.Replace("tmp", ""), True)
                        End If

                    End If
                Next


                files = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {"*.jpeg"})

                For j = 0 To files.Count - 1
                    Dim f As New FileInfo(files(j))
                    If f.Name.ToUpper = (My.Application.Info.AssemblyName & ".exe").ToUpper Then
                        'pass
                    Else
                        If Strings.Left(f.Name, 3) = "tmp" Then
                            If My.Computer.FileSystem.FileExists(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))) Then My.Computer.FileSystem.DeleteFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")))
                            My.Computer.FileSystem.RenameFile(f.FullName, f.Name.Replace("tmp", ""))
                            ' Same rename-then-move sequence as for .jpg, applied to .jpeg files.
                            My.Computer.FileSystem.MoveFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")), f.DirectoryName & "\" & "Icon" & "\" & f.Name.Replace("tmp", ""), True)
                        End If

                    End If
                Next

                files = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {"*.png"})

                For j = 0 To files.Count - 1
                    Dim f As New FileInfo(files(j))

                    If f.Name.ToUpper = (My.Application.Info.AssemblyName & ".exe").ToUpper Then
                        'pass
                    Else
                        If Strings.Left(f.Name, 3) = "tmp" Then
                            If My.Computer.FileSystem.FileExists(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))) Then My.Computer.FileSystem.DeleteFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")))
                            My.Computer.FileSystem.RenameFile(f.FullName, f.Name.Replace("tmp", ""))
                            ' Same rename-then-move sequence, applied to .png files.
                            My.Computer.FileSystem.MoveFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")), f.DirectoryName & "\" & "Icon" & "\" & f.Name.Replace("tmp", ""), True)
                        End If

                    End If
                Next
                files = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {"*.ico"})



                For j = 0 To files.Count - 1
                    Dim f As New FileInfo(files(j))

                    If f.Name.ToUpper = (My.Application.Info.AssemblyName & ".exe").ToUpper Then
                        'pass
                    Else
                        If Strings.Left(f.Name, 3) = "tmp" Then

                            If My.Computer.FileSystem.FileExists(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))) Then My.Computer.FileSystem.DeleteFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")))
                            My.Computer.FileSystem.RenameFile(f.FullName, f.Name.Replace("tmp", ""))
                            ' Same rename-then-move sequence, applied to .ico files.
                            My.Computer.FileSystem.MoveFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")), f.DirectoryName & "\" & "Icon" & "\" & f.Name.Replace("tmp", ""), True)

                        End If

                    End If

                Next

                ' Stays empty unless a tmp-prefixed executable is renamed below.
                Dim exe As String = ""
                files = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {"*.exe"})

                For j = 0 To files.Count - 1
                    Dim f As New FileInfo(files(j))

                    If f.Name.ToUpper = (My.Application.Info.AssemblyName & ".exe").ToUpper Then
                        'pass
                    Else
                        If Strings.Left(f.Name, 3) = "tmp" Then
                            If My.Computer.FileSystem.FileExists(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))) Then My.Computer.FileSystem.DeleteFile(Path.Combine(f.DirectoryName, f.Name.Replace("tmp", "")))
                            My.Computer.FileSystem.RenameFile(f.FullName, f.Name.Replace("tmp", ""))
                            If f.Extension.ToUpper = ".EXE" Then
                                ' Overwritten on each match, so if several tmp executables exist,
                                ' only the last one in enumeration order is launched.
                                exe = Path.Combine(f.DirectoryName, f.Name.Replace("tmp", ""))

                            Else
                            End If

                        End If

                    End If
                Next

                ' Nothing is started when no tmp-prefixed executable was found.
                If Not exe.Trim = "" Then Process.Start(exe)
                'selalu panggil yang baru

            Else


            End If

        End If
        ' End stops the process right away on every path, so Form1 is never shown, whether or not
        ' an update ran.
        args = Nothing
        End
    End Sub
End Class
