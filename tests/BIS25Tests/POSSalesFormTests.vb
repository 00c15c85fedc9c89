Imports System.Reflection
Imports Xunit

''' <summary>POS sales as the program saves and copies them from its forms (issue 24), the forms made as the program makes
''' them; their Load, which reads SQL Server, is left out, and what it would bind is handed to them.</summary>
Public Class POSSalesFormTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>Runs the form's member, closing each message it shows and handing back their texts (Mono's message box
    ''' keeps its text in msgbox_text).</summary>
    Private Shared Function Messages(owner As Object, name As String, ParamArray args As Object()) As List(Of String)
        Dim shown As New List(Of String)
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                            Dim text = dialog.GetType().GetField("msgbox_text", Flags)
                                            shown.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
                                            dialog.Close()
                                        Next
                                    End Sub
            closer.Start()
            owner.GetType().GetMethod(name, Flags).Invoke(owner, args)
        End Using
        Return shown
    End Function

    ''' <summary>The program's GlobalModule (a Friend module), whose members its start and login set.</summary>
    Private Shared ReadOnly GlobalModule As Type = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")

    <Fact>
    Public Sub CopyPOSSalesGoesToAnotherDatabaseOfTheServer()
        GlobalModule.GetField("CurrentServer").SetValue(Nothing, "SRV")
        GlobalModule.GetField("CurrentDatabase").SetValue(Nothing, "Shop")
        Using f As New BIS25.ImportForm2
            f.SelectedObject = New List(Of Object)
            Part(Of Control)(f, "ServerNameVTextbox").Text = "SRV"
            Dim databases = Part(Of ComboBox)(f, "DatabaseComboBox")
            databases.Items.Add("Branch")
            databases.SelectedIndex = 0
            f.GetType().GetField("CS", Flags).SetValue(f, "Data Source=127.0.0.1,1;Initial Catalog=master;Connect Timeout=1")

            Messages(f, "CopyPOSSales")
            Assert.Contains("Initial Catalog=Branch", Part(Of ZENTAVIO.AlriVio.Query)(f, "Sql2").ConnectionString)
        End Using
    End Sub
End Class
