' Signs a user in. On OK it checks that both fields are filled, encrypts the typed password with
' TripleDES under PasswordKey and passes the name and cipher text to SQL.Login, whose result
' decides between a warning and opening MainForm. After a database login it can connect the shared
' GarvaRiaClient to the chat server that SQL names and sign it in. The client is dropped whenever
' connecting or signing in fails, or when the same user name already appears signed in. Form load
' must run first, because it points SQL and LinQQueryBuilder at ConnectionString and opens the
' connection that the login and the fingerprint handler query.
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports System.Data.SqlClient


Public Class LoginForm
  ''' <summary>The TripleDES key the users' passwords are stored and checked with.</summary>
  Friend Const PasswordKey As String = "YOUR_ENCRYPTION_KEY"

	''' <summary>
	''' Paints both buttons with MainForm.ThemeColor and treats the Transparancy setting as a
	''' percentage, so 80 gives an Opacity of 0.8.
	''' </summary>
	Sub SetbuttonBackColor()
		OKButton.BackColor = MainForm.ThemeColor
		CloseButton.BackColor = MainForm.ThemeColor

    Me.Opacity = MySettings.Transparancy / 100
  End Sub

	Private Sub DisconnectFP()
  End Sub

  Private Sub LoginForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    DisconnectFP()
  End Sub


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
  Private Sub DP_FingerCaptured(sender As Object, e As DigitalPersona.FingerCapturedEventArgs)
		If Me.InvokeRequired Then

		Else

			If UserNameVTextbox.Text.Trim = "" Then Exit Sub

			Dim User As ZENTAVIO.User = Nothing

      ' Only the first matching row is used. A Nothing or empty list leaves User as Nothing, and
      ' the handler then ends without a message.
      Dim UserList As List(Of ZENTAVIO.User) = SQL.SelectTable(Of ZENTAVIO.User)(DbColumns.UserName, UserNameVTextbox.Text, "")
      If UserList IsNot Nothing AndAlso UserList.Count > 0 Then
        User = UserList(0)
      End If

      If User IsNot Nothing Then
				If User.IsSuspended Then ShowUserSuspendWarning() : Exit Sub
				' Single quotes in the typed name are doubled so that a name such as O'Neil stays
				' inside the SQL string literal of the filter.
				Dim fpList As List(Of ZENTAVIO.UserFinger) = SQL.SelectTable(Of ZENTAVIO.UserFinger)(DbColumns.UserName & "='" & UserNameVTextbox.Text.Replace("'", "''") & "'", -1, "")

				For Each finger As ZENTAVIO.UserFinger In fpList
          MsgBox("Uncomment DP_FingerCaptured")
				Next
			Else

			End If

		End If


	End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
  Private Sub ConnectFP()
	End Sub
  Private Sub LoginForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave

  End Sub
	
	Private Sub LoginForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		ConnectFP()
		SetFormIcon(Me)
		' The connection string is assigned before Open, so the connection opens against the
		' configured database.
		SQL.ConnectionString = ConnectionString
		SQL.Open()
		LinQQueryBuilder.ConnectionString = ConnectionString
		SQL.DatabaseType = SQLFramework.DatabaseTypes.Normal
		SQL.InitializationSetting()
		SetbuttonBackColor()

		' Setting the minimum and maximum size to the current size stops the user from resizing
		' the form.
		Me.MaximumSize = Me.Size
		Me.MinimumSize = Me.Size

		' The link to DatabaseForm is hidden when there is no license or the license is a trial.
		If CPULicense Is Nothing OrElse CPULicense.DbType = LicenseManager.CustomerLicense.DbTypes.Trial Then
      LinkLabel1.Visible = False
    End If
  End Sub


  ''' <summary>
  ''' Application.Exit ends the whole application, not just this form.
  ''' </summary>
  Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
    System.Windows.Forms.Application.Exit()
  End Sub

	''' <summary>
	''' Returns True for any license, so every accepted database login goes on to MainForm.
	''' </summary>
	Private Function LicenseValidation(lic As ZENTAVIO.License) As Boolean
		Return True
  End Function

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42353 ' Function declared 'As Boolean', but not all code paths return a value. Are you missing a 'Return' statement?
  Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
		If UserNameVTextbox.Text.Trim = "" Then
			ShowUserNameWarning()
			UserNameVTextbox.Focus()
		ElseIf PasswordMultiTypeTextBox.Text.Trim = "" Then
			ShowPasswordWarning()
			PasswordMultiTypeTextBox.Focus()
		Else

      Try
        ' Key and IV are set on the shared TripleDES object before each encryption. The password
        ' is compared in its encrypted form, so it must be encrypted with the same key it was
        ' stored with.
        Cryptography.TripleDES.Key = PasswordKey
        Cryptography.TripleDES.IV = ""
        Dim pwd As String = Cryptography.TripleDES.Encrypt(PasswordMultiTypeTextBox.Text)
        SQL.SetLockTimeOut()
        SQL.TimeOut = 0

        Dim cpulic As New ZENTAVIO.License

        ' On a rejected login only the password field is cleared and refocused, and the user name
        ' is kept.
        If SQL.Login(UserNameVTextbox.Text, pwd) Then
				  If LicenseValidation(cpulic) Then


              Try
                If SQL.LoginUser IsNot Nothing Then
                  ' The chat steps run only when a server address is set and answers a ping.
                  ' Otherwise MainForm opens without chat.
                  If SQL.ChatServerIPAddress IsNot Nothing AndAlso SQL.ChatServerIPAddress.Trim <> "" Then

                    If My.Computer.Network.Ping(SQL.ChatServerIPAddress) Then
                      ' A client left from an earlier login is signed out and disconnected, then
                      ' reused. Handlers are attached only when a new client is created, so they
                      ' are never added twice.
                      If GarvaRiaClient IsNot Nothing Then
                        If GarvaRiaClient.IsSignIn Then GarvaRiaClient.SignOut()
                        If GarvaRiaClient.Isconnected Then GarvaRiaClient.Disconnect()
                      End If

                      If GarvaRiaClient Is Nothing Then
                        GarvaRiaClient = New GarvaRia.MPSClient.Client(SQL.ChatServerIPAddress, SQL.ChatServerPort)
                        AddHandler GarvaRiaClient.FailedSignInEventHnadler, AddressOf FailedSigIn
                        AddHandler GarvaRiaClient.FailedConnectEventHnadler, AddressOf FailedConnect
                        AddHandler GarvaRiaClient.SigningInEventHandler, AddressOf SigningIn
                      End If

                      If MySettings.AutoSignInToChatServer Then
                        GarvaRiaClient.Connect()
                        If GarvaRiaClient.Isconnected Then
                          GarvaRiaClient.SignIn(SQL.LoginUser.UserName, SQL.LoginUser.Password)

                          ' A client that connected but did not sign in is disconnected and
                          ' dropped rather than kept.
                          If GarvaRiaClient IsNot Nothing AndAlso GarvaRiaClient.IsSignIn = False Then
                            GarvaRiaClient.Disconnect()
                            GarvaRiaClient = Nothing
                          End If


                          If GarvaRiaClient IsNot Nothing Then
                            CheckLogIn()
                          End If

                        Else
                          GarvaRiaClient = Nothing
                        End If
                      Else
                        GarvaRiaClient = Nothing
                      End If
                    End If

                  End If

                End If
              Catch ex As Exception
                ' Any chat failure is contained here: the client is torn down and set to Nothing,
                ' and the login still continues to MainForm.
                If GarvaRiaClient IsNot Nothing Then
                  If GarvaRiaClient.IsSignIn Then GarvaRiaClient.SignOut()
                  If GarvaRiaClient.Isconnected Then GarvaRiaClient.Disconnect()
                End If
                GarvaRiaClient = Nothing

              End Try


              ' Runs for every accepted login, whether or not chat sign-in succeeded.
              MainForm.Show()
              Me.Close()


          End If

        Else
					  ShowUserNameOrPasswordWrongWarning()
					PasswordMultiTypeTextBox.Clear()
					PasswordMultiTypeTextBox.Focus()
				End If


      Catch ex As Exception


        MsgBox(ex.Message)

      End Try
    End If

  End Sub

  ''' <summary>
  ''' Prefixes the sign-in name with CurrentServer and SQL.Database, so user ann on server S and
  ''' database D signs in as S/D/ann. The same user name on different databases therefore gives
  ''' different chat names.
  ''' </summary>
  Private Sub SigningIn(sender As Object, ByRef e As GarvaRia.MPSClient.SigningInEventArgs) 
    If sender IsNot Nothing Then
      Dim Client As GarvaRia.MPSClient.Client = CType(sender, GarvaRia.MPSClient.Client)
      Client.UserName = CurrentServer & "/" & SQL.Database & "/" & Client.UserName
    End If
  End Sub
  Private Sub FailedSigIn(sender As Object, e As System.EventArgs)
    MsgBox("SignIn Failed")
  End Sub
  Private Sub FailedConnect(sender As Object, e As GarvaRia.MPSClient.ConnectedErrorEventArgs)

  End Sub

  ''' <summary>
  ''' Counts the AllBuddy entries whose UserName equals MyBuddy's. More than one means the name is
  ''' signed in twice, so this client signs out, disconnects, detaches its failure handlers and is
  ''' dropped.
  ''' </summary>
  Private Sub CheckLogIn()

    If GarvaRiaClient.AllBuddy IsNot Nothing AndAlso GarvaRiaClient.AllBuddy.Count > 0 Then
      Dim Bddies = (From p In GarvaRiaClient.AllBuddy
                  Where p.UserName = GarvaRiaClient.MyBuddy.UserName
                  Select p)
      If Bddies IsNot Nothing AndAlso Bddies.Count > 1 Then
        GarvaRiaClient.SignOut()
        GarvaRiaClient.Disconnect()

        RemoveHandler GarvaRiaClient.FailedSignInEventHnadler, AddressOf FailedSigIn
        RemoveHandler GarvaRiaClient.FailedConnectEventHnadler, AddressOf FailedConnect

        GarvaRiaClient = Nothing

      End If
    End If

  End Sub
  ''' <summary>
  ''' Opens DatabaseForm and closes this form. The link is visible only for a non-trial license.
  ''' </summary>
  Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    DatabaseForm.Show()
    Me.Close()

  End Sub

#Enable Warning BC42353 ' Function declared 'As Boolean', but not all code paths return a value. Are you missing a 'Return' statement?
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
End Class
