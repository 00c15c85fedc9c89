' Handles the application's startup, shutdown and unhandled-exception events. Startup builds the
' in-memory Desktop table, loads the base and custom settings, prepares the encrypted SQL
' credentials and connection string, and applies the skin theme. Shutdown reverses this: it closes
' the SQL object, detaches the LocalDB catalog when LocalDB is in use, releases the remoting
' channel and the client session, and can relaunch the executable. Unhandled exceptions are shown
' to the user without ending the application.
Imports System.Runtime.Remoting
Imports ZENTAVIO.AlriVio
Imports DevExpress
Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports LicenseManager
Imports IxroRel

Namespace My

Partial Friend Class MyApplication


    Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
        SQL.Close()

        ' The detach runs when no license is loaded or the license uses LocalDB. Any failure is
        ' caught so that shutdown continues.
        If CPULicense Is Nothing OrElse (CPULicense IsNot Nothing AndAlso CPULicense.DbType = CustomerLicense.DbTypes.LocalDB) Then

            Try
                SQL.ConnectionString = "Server=(localdb)\MSSQLLocalDB;Integrated Security=true;"
                ' Rollback immediate ends other sessions on the catalog, since the detach fails
                ' while the catalog is in use. Closing brackets are doubled for the bracketed name
                ' (a]b gives [a]]b]), and quotes are doubled for the N'' literal.
                SQL.ExecuteNonQuery(CommandType.Text, "alter database [" & LocalDBCatalogName.Replace("]", "]]") & "] set offline with rollback immediate", Nothing, True)
                SQL.ExecuteNonQuery(CommandType.Text, "sys.sp_detach_db N'" & LocalDBCatalogName.Replace("'", "''") & "'", Nothing, True)
            Catch ex As Exception
                Dim msg As String = ex.Message
            End Try
        End If

        ' Dispose comes after the LocalDB commands because those commands reuse this SQL object
        ' after Close.
        SQL.Dispose()

        Try
            Channels.ChannelServices.UnregisterChannel(channel)
        Catch ex As Exception

        End Try

        ' The client is signed out and disconnected only when a user had logged in. Errors are
        ' ignored so that shutdown still finishes.
        If SQL.LoginUser IsNot Nothing Then
            If GarvaRiaClient IsNot Nothing Then
                Try
                    If GarvaRiaClient.IsSignIn Then GarvaRiaClient.SignOut()
                    If GarvaRiaClient.Isconnected Then GarvaRiaClient.Disconnect()
                Catch ex As Exception

                End Try
            End If
        End If

        If Restart AndAlso ExecuteAbleName.Trim <> "" Then Process.Start(ExecuteAbleName)
    End Sub

    Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup

        If Desktop IsNot Nothing Then
            Desktop.Dispose()
            Desktop = Nothing
        End If

        ' Because No is the primary key, adding a second row with the same No raises an error.
        Desktop = New DataSet

        Dim dt As New DataTable

        dt.Columns.Add(DbColumns.No, GetType(Long))

        dt.Columns.Add(DbColumns.Name, GetType(String))
        dt.Columns.Add(DbColumns.Text, GetType(String))
        dt.Columns.Add(DbColumns.FileName, GetType(String))
        dt.Columns.Add(DbColumns.X, GetType(Integer))
        dt.Columns.Add(DbColumns.Y, GetType(Integer))

        Dim pk(0) As DataColumn
        pk(0) = dt.Columns(0)
        dt.PrimaryKey = pk
        pk = Nothing

        Desktop.Tables.Add(dt)

        ' Settings are registered before they are loaded, and the base settings come before the
        ' custom ones.
        MyConfig.AddSettings()
        CustomMyConfig.AddCustomSettings()
        MyConfig.LoadSettings()
        CustomMyConfig.LoadCustomSettings()


        SQL.UseEncryption = True

        SQL.EncryptedUserName = ZENTAVIO.AlriVio.MySettings.UserName
        SQL.EncryptedPassword = ZENTAVIO.AlriVio.MySettings.Password

        ' The placeholders are replaced with the same values that were given to SQL above.
        DefaultConnectionString = DefaultConnectionString.Replace("@username", ZENTAVIO.AlriVio.MySettings.UserName).Replace("@password", ZENTAVIO.AlriVio.MySettings.Password)

        ' A missing setting stays Nothing. Any other value is cast to the license type enum.
        TrialLicenseType = If(Not ZENTAVIO.AlriVio.MySettings.TrialLicenseType.HasValue, CType(Nothing, CustomerLicense.EnumLicenseTypes?), CType(ZENTAVIO.AlriVio.MySettings.TrialLicenseType.GetValueOrDefault(), CustomerLicense.EnumLicenseTypes))

        RegisterLicense()

        BonusSkins.Register()
        ' Form skinning is enabled before the saved theme is applied below.
        SkinManager.EnableFormSkins()
        SkinManager.EnableFormSkinsIfNotVista()
        SkinManager.EnableMdiFormSkins()

        LookAndFeelHelper.ForceDefaultLookAndFeelChanged()
        UserLookAndFeel.Default.SkinName = ZENTAVIO.AlriVio.MySettings.Theme
    End Sub


    Private Sub RegisterLicense()

    End Sub

    Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        MsgBox(e.Exception.Message)

        SetStatusReady()

        ' Keeps the application running after the message is shown and the status is reset.
        e.ExitApplication = False
    End Sub
End Class

End Namespace
