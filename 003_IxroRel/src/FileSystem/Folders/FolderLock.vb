Imports System.IO
Imports System.IO.Directory
Namespace FileSystem.Folders
	Public Class FolderLock

        Dim LockingType As Lock = Lock.None
        Dim Status As String
        Dim Directory As String
        Dim filename As String

        Public Sub New()

        End Sub
        Public Property DirectoryPath As String
            Get
                Return Me.Directory
            End Get
            Set(value As String)
                Me.Directory = value
            End Set
        End Property
        ''' <summary>
        ''' To Specify a Locking Directory
        ''' </summary>
        Public Property LockType As Lock
            Get
                Return LockingType
            End Get
            Set(value As Lock)
                LockingType = value
                Select Case LockingType
                    Case Lock.None
                        Status = ""
                    Case Lock.ControlPanel
                        Me.Status = ".{21EC2020-3AEA-1069-A2DD-08002B30309D}"
                    Case Lock.HelpAndSupport
                        Me.Status = ".{2559a1f1-21d7-11d4-bdaf-00c04f60b9f0}"
                    Case Lock.Network
                        Me.Status = ".{7007ACC7-3202-11D1-AAD2-00805FC1270E}"
                    Case Lock.RecycleBin
                        Me.Status = ".{645FF040-5081-101B-9F08-00AA002F954E}"
                    Case Lock.WebBrowser
                        Me.Status = ".{2559a1f4-21d7-11d4-bdaf-00c04f60b9f0}"
                    Case Lock.WindowLock
                        Me.Status = ".{2559a1f2-21d7-11d4-bdaf-00c04f60b9f0}"
                End Select
            End Set
        End Property
        ''' <summary>
        ''' To Check for requesting defined path has password and lock configuration
        ''' </summary>
        Public ReadOnly Property HasPassword As Boolean
            Get
                If Me.Directory.LastIndexOf(".{") = -1 Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Sets lock and password  with path specified to lock and set password
        ''' </summary>
        ''' <param name="PassWord">Password Of The Folder</param>
        ''' <param name="PasswordHint">Hint String To Remember Password</param>
        ''' <returns></returns>
        Public Function SetPassword(ByVal PassWord As String, ByVal PasswordHint As String) As Boolean
            Try
                ' I put the Password and Password Hint in the Folder info file. I load  
                ' the Infodata dataset with the password and hint info and write it
                ' as XML. The file name is a random 8 character string with the 
                ' extension .XML. Its just more efficient to set up the file write this way ;-)
                Dim Infodata As New DataSet
                Infodata.Tables.Add("Info")
                Infodata.DataSetName = "FolderInfo"
                Infodata.Tables(0).Columns.Add("PassKey")
                Infodata.Tables(0).Columns.Add("Hint")
                Dim Infodatarow As DataRow = Infodata.Tables(0).NewRow
                Infodatarow(0) = PassWord
                Infodatarow(1) = PasswordHint
                Infodata.Tables(0).Rows.Add(Infodatarow)
                Dim tmppath As String = ""
                For Loopc As Integer = 0 To 7
                    Dim rnd As New Random
                    Dim nextrnd As Int32 = rnd.Next(97, 123)
                    tmppath += Chr(nextrnd)
                Next
                Infodata.WriteXml(Directory & "\\" & tmppath & ".xml")
                Dim mDir As New IO.DirectoryInfo(Directory)
                'This is the main part of the code. I get the drive Root name. Then I check to see if
                'the directory parent is the root. If it is then I set the path string to the root 
                'string and add the directory name to the file path. Then I rename the directory with
                'the CLSID Locking extension. The new path is taken before the move, because the
                'move renames mDir itself.
                If Not mDir.Root.Equals(mDir.Parent.FullName) Then
                    Directory = mDir.Parent.FullName & "\\" & mDir.Name & Status
                    mDir.MoveTo(Directory)
                Else
                    Directory = mDir.Parent.FullName & mDir.Name & Status
                    mDir.MoveTo(Directory)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Checks whether the password of folder locking is valid
        ''' </summary>
        ''' <param name="Password">Password</param>
        Public Function PasswordValidation(ByVal Password As String) As Boolean

            Dim mDir As New IO.DirectoryInfo(Directory)
            Dim files() As IO.FileInfo
            files = mDir.GetFiles("*.xml", IO.SearchOption.TopDirectoryOnly)
            If files.Length > 0 Then
                Dim InfoDataset As DataSet
                InfoDataset = New DataSet
                Dim val As Boolean
                For Loopc As Integer = 0 To files.Length - 1
                    InfoDataset.ReadXml(Directory & "\\" & files(Loopc).Name)
                    Try
                        If Not InfoDataset.Tables(0).Rows(0)(0).ToString = Password Then
                            Continue For
                        Else
                            val = True
                            If val Then
                                Dim mDirectory As New IO.DirectoryInfo(Directory)
                                My.Computer.FileSystem.DeleteFile(Directory & "\\" & files(Loopc).Name)
                                mDirectory.MoveTo((Directory.Substring(0, Directory.LastIndexOf("."))))
                                Return True
                            End If
                            Return True
                        End If
                    Catch

                    End Try
                Next
                Return False
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Return password Hint of a locked folder 
        ''' </summary>
        Public Function PasswordHint() As String
            Dim mDir As New IO.DirectoryInfo(Directory)
            Dim files() As IO.FileInfo
            files = mDir.GetFiles("*.xml", IO.SearchOption.TopDirectoryOnly)
            If files.Length > 0 Then
                Dim InfoDataset As New DataSet
                For Loopc As Integer = 0 To files.Length - 1
                    InfoDataset.ReadXml(Directory & "\\" & files(Loopc).Name)
                    Try
                        Return InfoDataset.Tables(0).Rows(0)(1).ToString
                    Catch

                    End Try
                Next
                Return ""
            Else
                Return ""
            End If
		End Function

		Public Enum Lock
			None
			ControlPanel        ' Control Panel
			HelpAndSupport      ' Help And Support
			Network             ' Network
			RecycleBin          ' Recycle Bin
			WebBrowser          ' Web Browser
			WindowLock          ' Window Lock
		End Enum
    End Class

End Namespace
