Imports Xunit

''' <summary>The serial number lookup (SNInformationForm.RefreshData) as the program runs it: the main form's wait form,
''' which the lookup shows while it runs, is closed again when it ends.</summary>
Public Class SNInformationTests
    <Fact>
    Public Sub LookupWithNoSerialNumberClosesTheWaitForm()
        Using f As New BIS25.SNInformationForm
            f.Show()
            f.RefreshData()
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(w) TypeOf w Is DevExpress.XtraWaitForm.WaitForm AndAlso w.Visible)
        End Using
    End Sub
End Class
