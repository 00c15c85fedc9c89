Imports System.Reflection
Imports Xunit

''' <summary>Editing from a list: with a new form of the kind open and the record's editor docked in the main tab strip, the
''' edit helpers bring that editor forward instead of throwing.</summary>
Public Class EditFromListTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A form with its designer's controls, without its constructor, whose Load reads SQL Server.</summary>
    Friend Shared Function Designed(Of T As Form)() As T
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(T)), T)
        GetType(DevExpress.XtraEditors.XtraForm).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        GetType(T).GetMethod("InitializeComponent", Flags).Invoke(f, Nothing)
        Return f
    End Function

    ''' <summary>The program's main window (My.Forms.MainForm) and its tab strip, which the helpers read.</summary>
    Friend Shared Function MainTabStrip() As BIS25.TabControl
        Dim Forms = GetType(BIS25.MainForm).Assembly.GetType("BIS25.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Dim Main = Forms.GetType.GetProperty("MainForm", Flags).GetValue(Forms)
        Return CType(GetType(BIS25.MainForm).GetProperty("TabControl1", Flags).GetValue(Main), BIS25.TabControl)
    End Function

    <Fact>
    Public Sub EditingFromAListBringsForwardTheDockedEditorWhileANewFormIsOpen()
        Dim Strip = MainTabStrip()
        Dim Customer As New ZENTAVIO.Customer With {.CustomerNo = "C-1"}
        Dim Template As New ZENTAVIO.Template With {.TemplateID = 1}
        Dim NewCustomer = Designed(Of BIS25.CustomerForm)()
        Dim EditedCustomer = Designed(Of BIS25.CustomerForm)()
        Dim EditedTemplate = Designed(Of BIS25.TemplateForm)()
        EditedCustomer.EditedObject = Customer
        EditedTemplate.EditedObject = Template
        Try
            NewCustomer.Show()
            Strip.TabPages.Add(EditedCustomer)
            Strip.TabPages.Add(EditedTemplate)
            BIS25.BISGlobalFunction.EditCustomerForm(Customer)
            Assert.Same(EditedCustomer, Strip.SelectedTabPage.Form)
            BIS25.BISGlobalFunction.EditTemplateForm(Template)
            Assert.Same(EditedTemplate, Strip.SelectedTabPage.Form)
            Assert.Equal(2, Application.OpenForms.OfType(Of BIS25.CustomerForm).Count)
        Finally
            NewCustomer.Close()
            EditedCustomer.Close()
            EditedTemplate.Close()
        End Try
    End Sub
End Class
