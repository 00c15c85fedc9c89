Imports System.Reflection
Imports Xunit
Imports ZENTAVIO

''' <summary>The setting screen's save, which writes the settings, the company profile and the invoice templates in one
''' transaction on the program's one connection.</summary>
Public Class SettingSaveTests
    ''' <summary>A chat port that is no number, read once the transaction has begun: the save rolls the transaction back and
    ''' tells the user why, instead of leaving it open for the next save on the connection to commit.</summary>
    <Fact>
    Public Sub ChatPortThatIsNoNumberRollsTheSaveBack()
        ' The save sets the program's local preferences (MySettings) from the screen first: they are put back after.
        Dim Preferences = GetType(AlriVio.MySettings).GetFields(BindingFlags.Public Or BindingFlags.Static).Where(Function(F) Not F.IsLiteral AndAlso Not F.IsInitOnly).ToArray
        Dim Kept = Preferences.Select(Function(F) F.GetValue(Nothing)).ToArray
        Dim Shown As List(Of String) = Nothing
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New User With {.UserName = "admin"}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Dim Written = DocumentSavesTests.Run({}, Function(Unused)
                                                        Using f As New BIS25.SettingForm
                                                            Part(Of Control)(f, "ReminderDayTextBox").Text = "7"
                                                            Part(Of Control)(f, "ChatPortTextBox").Text = "obrolan"
                                                            Shown = POSSalesFormTests.Messages(f, "SaveButton_Click", f, EventArgs.Empty)
                                                        End Using
                                                        Return True
                                                    End Function)
            Assert.Equal("RollBack", Written.Last)
        Finally
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
            For i = 0 To Preferences.Length - 1
                Preferences(i).SetValue(Nothing, Kept(i))
            Next
        End Try
        Assert.Single(Shown)
    End Sub
End Class
