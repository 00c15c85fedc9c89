Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Supervisor authorization and SMS from the lists (the key login checks with, the prospect's own placeholders), driven through the forms without a server.</summary>
Public Class UsersAndSMSTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    <Fact>
    Public Sub SupervisorPasswordIsEncryptedUnderTheKeyLoginChecksWith()
        ' No SQL Server here: each form's lookup fails and its message is closed, after the form has set its key.
        Using login As New BIS25.LoginForm
            Part(Of Control)(login, "UserNameVTextbox").Text = "admin"
            Part(Of Control)(login, "PasswordMultiTypeTextBox").Text = "admin"
            POSSalesFormTests.Messages(login, "OKButton_Click", Nothing, EventArgs.Empty)
        End Using
        Dim loginPassword = IxroRel.Cryptography.TripleDES.Encrypt("admin")
        Using f As New BIS25.AuthorizationForm
            Part(Of Control)(f, "UserNameVTextbox").Text = "admin"
            Part(Of Control)(f, "PasswordMultiTypeTextBox").Text = "admin"
            POSSalesFormTests.Messages(f, "OKButton_Click", Nothing, EventArgs.Empty)
        End Using
        ' The supervisor's password is matched as login stores it, and ChangePassForm and UserForm still encrypt so after it.
        Assert.True(IxroRel.Cryptography.TripleDES.Encrypt("admin") = loginPassword, "AuthorizationForm encrypts under another key than LoginForm")
    End Sub

    <Fact>
    Public Sub SMSPlaceholdersAreFilledFromTheProspectWhoseNumberTheListPutInTheToBox()
        ' SMSForm's field initializer and Load read SQL Server: the form gets its base's constructor and its designer's
        ' controls, and the placeholders its Load would tag.
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(BIS25.SMSForm)), BIS25.SMSForm)
        GetType(DevExpress.XtraEditors.XtraForm).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        GetType(BIS25.SMSForm).GetMethod("InitializeComponent", Flags).Invoke(f, Nothing)
        Using f
            For Each item As ToolStripItem In Part(Of ToolStripDropDownButton)(f, "ProspectivePelangganToolStripDropDownButton").DropDownItems
                item.Tag = "@" & item.Name
            Next
            f.Tipe = BIS25.SMSForm.EnumTipe.ProspectiveCustomer
            ' The list puts a prospect's first number that is not blank in the To box: HP, else HP2, else HP3.
            f.ObjKontak = New List(Of Object) From {
                New ZENTAVIO.ProspectiveCustomer With {.ProspectiveCustomerName = "Ani", .HP = "081100000001"},
                New ZENTAVIO.ProspectiveCustomer With {.ProspectiveCustomerName = "Budi", .HP = " ", .HP2 = "081200000002"}}
            GetType(BIS25.SMSForm).GetField("isiPesan", Flags).SetValue(f, "Halo @NamaPelangganToolStripMenuItem")
            GetType(BIS25.SMSForm).GetMethod("setIsiPesan", Flags).Invoke(f, {"081200000002", New List(Of Object), Nothing})
            Assert.Equal("Halo Budi", GetType(BIS25.SMSForm).GetField("isiPesan", Flags).GetValue(f))
        End Using
    End Sub

    ''' <summary>SMSForm.CreateComboBox, which fills the contact and group lists from SQL Server: skipped.</summary>
    Private Shared Function NoLists() As Boolean
        Return False
    End Function

    ''' <summary>SMS to the collectors chosen in their list: the To box gets their numbers, one separator between two, and
    ''' none for a collector whose number is blank.</summary>
    <Fact>
    Public Sub SMSToBoxLeavesOutACollectorWithNoNumber()
        Dim Patches As New Harmony("BIS25Tests.SMSTo")
        Patches.Patch(AccessTools.Method(GetType(BIS25.SMSForm), "CreateComboBox"), New HarmonyMethod(GetType(UsersAndSMSTests), NameOf(NoLists)))
        Try
            ' SMSForm's field initializer reads SQL Server: the form gets its base's constructor and its designer's controls.
            Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(BIS25.SMSForm)), BIS25.SMSForm)
            GetType(DevExpress.XtraEditors.XtraForm).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
            GetType(BIS25.SMSForm).GetMethod("InitializeComponent", Flags).Invoke(f, Nothing)
            Using f
                f.IsParameter = True
                f.Tipe = BIS25.SMSForm.EnumTipe.Collector
                f.ObjKontak = New List(Of Object) From {New ZENTAVIO.Collector With {.HP = "081100000001"}, New ZENTAVIO.Collector With {.HP = ""},
                                                        New ZENTAVIO.Collector With {.HP = "081200000002"}}
                POSSalesFormTests.Messages(f, "ReplayForm_Load", Nothing, EventArgs.Empty)
                Assert.Equal("081100000001;081200000002", Part(Of Control)(f, "SendToTextBox").Text)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.SMSTo")
        End Try
    End Sub

    ''' <summary>SaveUser with a desktop layout hands SaveUserWithSP, which writes the row of @UserName, the fields of the
    ''' user it saves. Run through DocumentSavesTests' stand-ins, which take note of the procedure's parameters.</summary>
    <Fact>
    Public Sub SaveUserHandsItsProcedureTheFieldsOfTheUserItSaves()
        Dim NewUser As New ZENTAVIO.User With {.UserName = "budi", .Password = "rahasia", .RoleNo = 2, .LoginTypeNo = 1, .Pin = "1234", .UserRefNo = "S1",
            .InitialCode = "BD", .WarehouseNo = "W1", .UUID = "U1", .RegID = "R1", .Desktop = New Xml.Linq.XElement("Desktop")}
        Dim Written = DocumentSavesTests.Run({}, Function(SQL) SQL.SaveUser(NewUser, Nothing, Nothing, Nothing, True))
        Dim Passed = Written.Skip(Written.IndexOf("SaveUserWithSP") + 1).TakeWhile(Function(o) TypeOf o Is Data.Common.DbParameter).Cast(Of Data.Common.DbParameter).ToList
        Assert.Contains(Passed, Function(P) P.ParameterName = "@UserName")
        For Each P In Passed
            Assert.Equal(Convert.ToString(GetType(ZENTAVIO.User).GetProperty(P.ParameterName.Substring(1)).GetValue(NewUser)), Convert.ToString(P.Value))
        Next
    End Sub
End Class
