Imports System.Reflection
Imports Xunit

''' <summary>Creates, shows and closes each BIS25 form and tab page, as the program does with New, Show and Close.</summary>
Public Class FormsTests

    ''' <summary>Screens left out: each queries SQL Server while it opens, and SQL Server cannot run here.</summary>
    Private Shared ReadOnly QueriesSqlServer As New Dictionary(Of String, String) From {
    }

    <Fact>
    Public Sub EveryScreenOpensAndCloses()
        Dim failures As New List(Of String)
        Dim current As String = ""
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) failures.Add(current & ": " & e.Exception.GetBaseException().Message)
        AddHandler Application.ThreadException, onError
        ' A dialog shown while a screen opens (an error, a question) is noted and closed.
        Dim closer As New Timer With {.Interval = 500}
        AddHandler closer.Tick, Sub()
                                    For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                        failures.Add(current & ": showed """ & dialog.Text & """")
                                        dialog.Close()
                                    Next
                                End Sub
        closer.Start()
        Dim screens = GetType(BIS25.RegistrationForm).Assembly.GetTypes().
            Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing).
            OrderBy(Function(t) t.Name).ToList()
        For Each screen In screens.Where(Function(t) Not QueriesSqlServer.ContainsKey(t.Name))
            current = screen.Name
            Try
                Using f = CType(Activator.CreateInstance(screen), Form)
                    f.Show()
                    Application.DoEvents()
                    If Not f.IsDisposed AndAlso Not f.Visible Then failures.Add(current & ": not shown")
                    f.Close()
                End Using
            Catch ex As Exception
                failures.Add(current & ": " & ex.GetBaseException().Message)
            End Try
            Application.DoEvents()
        Next
        closer.Dispose()
        RemoveHandler Application.ThreadException, onError
        Assert.True(screens.Count > 100, screens.Count & " screens")
        Assert.True(failures.Count = 0, String.Join(vbLf, failures))
    End Sub

End Class
