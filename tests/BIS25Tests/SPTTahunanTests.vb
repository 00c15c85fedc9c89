Imports System.Reflection
Imports Xunit

''' <summary>The annual tax return form's 1771-I calculation, run on the form as the program makes it (its Load, which
''' reads the accounts from SQL Server, is left out: the accounts are handed to it).</summary>
Public Class SPTTahunanTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Private Shared Sub Run(owner As Object, name As String)
        owner.GetType().GetMethod(name, Flags, Nothing, Type.EmptyTypes, Nothing).Invoke(owner, Nothing)
    End Sub

    ''' <summary>Moves the accounts into the chosen list of fiscal row Row, as KananButton1771i does, and works the row out.</summary>
    Private Shared Function Figure(f As Object, row As Integer, ParamArray accounts As String()) As Decimal
        f.GetType().GetField("barisTag", Flags).SetValue(f, row)
        Dim chosen = Part(Of DataGridView)(f, "DataGridViewAkunAkun21771i")
        chosen.Rows.Clear()
        For Each no In accounts
            chosen.Rows(chosen.Rows.Add()).Cells(Part(Of DataGridViewColumn)(f, "NoAkunDataGridViewAkunAkun21771i").Index).Value = no
            Part(Of List(Of Object))(f, "datanya").Add(New ZENTAVIO.SPT1771IAccount With {.AccountNo = no & row.ToString})
        Next
        Run(f, "Perhitungan1771I")
        Return Part(Of List(Of Object))(f, "datanya").OfType(Of ZENTAVIO.SPT1771I).Last.Nilai.Value
    End Function

    <Fact>
    Public Sub Row1771IIsItsAccountsPlusOrMinusOtherRowsTimesTheMultiplierUnderItsCondition()
        Using f As New BIS25.SPTTahunanForm
            f.GetType().GetField("AccountObj", Flags).SetValue(f, New List(Of ZENTAVIO.Account) From {
                New ZENTAVIO.Account With {.AccountNo = "K1", .AccountName = "Kas", .Balance = 1000},
                New ZENTAVIO.Account With {.AccountNo = "B1", .AccountName = "Bank", .Balance = 500},
                New ZENTAVIO.Account With {.AccountNo = "H1", .AccountName = "HPP", .Balance = 300}})
            Run(f, "Spt1771I")
            Dim multiplier = Part(Of Control)(f, "TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i")
            Dim condition = Part(Of ComboBox)(f, "KondisiNilaiComboBox1771i")
            Dim fixedValue = Part(Of CheckBox)(f, "AtauBarisIniDiisiDngnNilaiCheckBox1771i")
            Dim datanya = Part(Of List(Of Object))(f, "datanya")

            ' Row 2 (1b) is its one account; the account carries its name and balance.
            Assert.Equal(300D, Figure(f, 1, "H1"))
            Dim h1 = datanya.OfType(Of ZENTAVIO.SPT1771IAccount).Single(Function(a) a.AccountNo = "H11")
            Assert.Equal("HPP:300", h1.AccName & ":" & h1.AccValue.Value.ToString("0"))
            ' Entering the row again shows the settings of a row with none saved: the figure is no setting.
            f.GetType().GetMethod("DataGridViewPERHITUNGANPENGHASILANNETOFISKAL_RowEnter", Flags).Invoke(f, New Object() {Nothing, New DataGridViewCellEventArgs(0, 1)})
            Assert.Equal("1", multiplier.Text)

            ' Row 4 (1d): 1,000 + 500 less row 2, times 2.
            Dim rows = Part(Of DataGridView)(f, "DataGridViewDenganPerhitunganIsian1771i")
            With rows.Rows(rows.Rows.Add())
                .Cells(Part(Of DataGridViewColumn)(f, "DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i").Index).Value = "DIKURANG"
                .Cells(Part(Of DataGridViewColumn)(f, "BarisColumnDataGridViewDenganPerhitunganIsian1771i").Index).Value = "2"
            End With
            multiplier.Text = "2"
            Assert.Equal(2400D, Figure(f, 3, "K1", "B1"))
            multiplier.Text = "-1"
            Assert.Equal(-1200D, Figure(f, 3, "K1", "B1"))

            ' "0 JIKA <0" zeroes a negative figure; "0 JIKA > 0" keeps it.
            condition.SelectedIndex = 0
            Assert.Equal(0D, Figure(f, 3, "K1", "B1"))
            condition.SelectedIndex = 1
            Assert.Equal(-1200D, Figure(f, 3, "K1", "B1"))

            ' A ticked fixed value replaces the figure, and the row's saved settings carry it.
            fixedValue.Checked = True
            Part(Of Control)(f, "AtauBaris1771IMultiTypeTextBox").Text = "75"
            Assert.Equal(75D, Figure(f, 3, "K1", "B1"))
            Run(f, "Simpan1771I")
            Assert.Equal(75D, datanya.OfType(Of ZENTAVIO.SPT1771I).Last.Nilai.Value)
        End Using
    End Sub

    ''' <summary>Save's lists (SptDetails) keep each 1771-I row's chosen accounts under that row's SPT1771INo, where LoadData
    ''' finds the row to give them back on, and each row's multiplier under its own name.</summary>
    <Fact>
    Public Sub SavedAccountsNameTheRowTheyWereChosenFor()
        Using f As New BIS25.SPTTahunanForm
            f.GetType().GetField("AccountObj", Flags).SetValue(f, New List(Of ZENTAVIO.Account) From {
                New ZENTAVIO.Account With {.AccountNo = "K1", .Balance = 1000},
                New ZENTAVIO.Account With {.AccountNo = "H1", .Balance = 300}})
            Run(f, "Spt1771I")
            Figure(f, 1, "H1")
            Part(Of Control)(f, "TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i").Text = "2"
            Figure(f, 3, "K1")
            f.GetType().GetMethod("SptDetails", Flags).Invoke(f, New Object() {New ZENTAVIO.SPT With {.SPTNo = "S"}})
            Assert.Equal({"H1 S-0002", "K1 S-0004"}, Part(Of List(Of ZENTAVIO.SPT1771IAccount))(f, "listOf1771IAccount").Select(Function(a) a.AccountNo & " " & a.SPT1771INo))
            ' Row 2 keeps the multiplier it was worked out with; the others take the boxes, which show row 4's.
            Assert.Equal({2D, 1D, 2D, 2D}, Part(Of List(Of ZENTAVIO.SPT1771I))(f, "listOf1771I").Take(4).Select(Function(r) r.TotalNilaiBarisDikali))
        End Using
    End Sub

    ''' <summary>A fiscal row's lists as the user builds them: move-all adds below the accounts already chosen, a row
    ''' from the tenth on shows its accounts' numbers, and entering the row again shows only its latest saved lines.</summary>
    <Fact>
    Public Sub RowListsKeepWhatWasChosenAndSavedForTheRow()
        Using f As New BIS25.SPTTahunanForm
            f.GetType().GetField("AccountObj", Flags).SetValue(f, New List(Of ZENTAVIO.Account) From {
                New ZENTAVIO.Account With {.AccountNo = "K1", .AccountName = "Kas"},
                New ZENTAVIO.Account With {.AccountNo = "B1", .AccountName = "Bank"}})
            Run(f, "Spt1771I")
            ' The binding context the open form has (its Load binds the account list), so the lists' rows stay.
            f.BindingContext = New BindingContext()
            Dim chosen = Part(Of DataGridView)(f, "DataGridViewAkunAkun21771i")
            Dim column = Part(Of DataGridViewColumn)(f, "NoAkunDataGridViewAkunAkun21771i").Index
            Dim Shown = Function() chosen.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(column).Value))
            Dim RowEnter = Sub(row As Integer) f.GetType().GetMethod("DataGridViewPERHITUNGANPENGHASILANNETOFISKAL_RowEnter", Flags).Invoke(f, New Object() {Nothing, New DataGridViewCellEventArgs(0, row)})

            ' Row 11 has K1 chosen; move-all then brings B1 from the account list.
            f.GetType().GetField("barisTag", Flags).SetValue(f, 10)
            chosen.Rows(chosen.Rows.Add()).Cells(column).Value = "K1"
            Part(Of List(Of Object))(f, "datanya").Add(New ZENTAVIO.SPT1771IAccount With {.AccountNo = "K110"})
            Dim accounts = Part(Of DataGridView)(f, "DataGridViewAkunAkun1771I")
            accounts.Rows(accounts.Rows.Add()).Cells(Part(Of DataGridViewColumn)(f, "NoAkunColumnDataGridViewAkunAkun1771I").Index).Value = "B1"
            f.GetType().GetMethod("KanakKananButton1771i_Click", Flags).Invoke(f, New Object() {Nothing, EventArgs.Empty})
            Assert.Equal({"K1", "B1"}, Shown())
            RowEnter(10)
            Assert.Equal({"K1", "B1"}, Shown())

            ' Row 4 saved with one line, then with one line and a line left without its plus or minus.
            f.GetType().GetField("barisTag", Flags).SetValue(f, 3)
            Dim lines = Part(Of DataGridView)(f, "DataGridViewDenganPerhitunganIsian1771i")
            Dim sign = Part(Of DataGridViewColumn)(f, "DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i").Index
            Dim baris = Part(Of DataGridViewColumn)(f, "BarisColumnDataGridViewDenganPerhitunganIsian1771i").Index
            lines.Rows(lines.Rows.Add()).Cells(sign).Value = "DITAMBAH"
            Run(f, "Simpan1771I")
            lines.Rows.Clear()
            lines.Rows(lines.Rows.Add()).Cells(sign).Value = "DIKURANG"
            lines.Rows(lines.Rows.Add()).Cells(baris).Value = "2"
            Run(f, "Simpan1771I")
            RowEnter(3)
            Assert.Equal({"DIKURANG"}, lines.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(sign).Value)))
        End Using
    End Sub

    ''' <summary>A 1771 line's detail lines come back, with their rate tick, when the line is entered again.</summary>
    <Fact>
    Public Sub Line1771DetailsComeBackWhenTheLineIsEnteredAgain()
        Using f As New BIS25.SPTTahunanForm
            f.GetType().GetField("AccountObj", Flags).SetValue(f, New List(Of ZENTAVIO.Account))
            Run(f, "Spt1771I")
            Dim details = Part(Of DataGridView)(f, "DataGridView1771Ke2")
            Dim sign = Part(Of DataGridViewColumn)(f, "DikurangiDitambahColumnDataGridView1771Ke2").Index
            Dim rate = Part(Of DataGridViewColumn)(f, "DikaliTarifPPhColumnDataGridView1771Ke2").Index
            Dim RowEnter = Sub(row As Integer) f.GetType().GetMethod("DataGridView1771_RowEnter", Flags).Invoke(f, New Object() {Nothing, New DataGridViewCellEventArgs(0, row)})
            RowEnter(0)
            With details.Rows(details.Rows.Add())
                .Cells(sign).Value = "DITAMBAH"
                .Cells(rate).Value = True
            End With
            Run(f, "Simpan1771")
            RowEnter(1)
            RowEnter(0)
            Assert.Equal({"DITAMBAH True"}, details.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(sign).Value) & " " & CStr(r.Cells(rate).Value)))
        End Using
    End Sub

    ''' <summary>Clearing the tax credit box works the total tax due out with the credit as 0.</summary>
    <Fact>
    Public Sub EmptiedTaxCreditCountsAsZero()
        Using f As New BIS25.SPTTahunanForm
            Part(Of Control)(f, "PendapatanSebelumPajak3MultiTypeTextBox").Text = "1000"
            Part(Of Control)(f, "PengembalianPenguranganKreditPajakMultiTypeTextBox").Text = ""
            Assert.Equal(100D, CDec(Part(Of Control)(f, "JumlahPPhYgTerutangMultiTypeTextBox").Text))
        End Using
    End Sub
End Class

''' <summary>The annual tax return's save (Query.SaveSPTTahunan) as it runs on SQL Server, whose transaction and commands
''' Harmony patches stand in for: the INSERT each list's rows get names the columns that LINQ to SQL reads those rows by.</summary>
Public Class SPTTahunanSaveTests
    Private Shared ReadOnly Inserts As New List(Of String)

    ''' <summary>SQLFramework.BeginTransaction and Commit: taken as done.</summary>
    Private Shared Function Done() As Boolean
        Return False
    End Function

    ''' <summary>SqlCommand.ExecuteNonQuery: the statement noted, one row written.</summary>
    Private Shared Function Sent(__instance As System.Data.SqlClient.SqlCommand, ByRef __result As Integer) As Boolean
        Inserts.Add(__instance.CommandText)
        __result = 1
        Return False
    End Function

    ''' <summary>An edited return whose asset F1 is saved (PostingTests' stand-ins hold the saved row) lists F2 alone.</summary>
    <Fact>
    Public Sub EditedReturnListsOnlyTheAssetsItHasNotSaved()
        Dim Listed As List(Of ZENTAVIO.AktivaTetapInherit) = Nothing
        PostingTests.Post({New ZENTAVIO.SPTAktivaTetap With {.SPTNo = "S", .FixedAssetNo = "F1"}},
                          Function(SQL)
                              Listed = SQL.EditAktivaTetap(New List(Of ZENTAVIO.FixedAsset) From {New ZENTAVIO.FixedAsset With {.FixedAssetNo = "F1"}, New ZENTAVIO.FixedAsset With {.FixedAssetNo = "F2"}}, "S")
                              Return True
                          End Function, "")
        Assert.Equal({"F2"}, Listed.Select(Function(A) A.FixedAssetNo))
    End Sub

    <Fact>
    Public Sub SavedRowsAreInsertedUnderTheColumnsTheyAreReadBy()
        Dim SQL As New ZENTAVIO.AlriVio.Query() With {.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer}
        Dim Errors As New List(Of String)
        AddHandler SQL.ErrorOccured, Sub(s, e) Errors.Add(e.ErrorInfo)
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New HarmonyLib.Harmony("BIS25Tests.SPTTahunanSave")
        Inserts.Clear()
        Try
            Patches.Patch(HarmonyLib.AccessTools.Method(Framework, "BeginTransaction", {GetType(IsolationLevel)}), New HarmonyLib.HarmonyMethod(GetType(SPTTahunanSaveTests), NameOf(Done)))
            Patches.Patch(HarmonyLib.AccessTools.Method(Framework, "Commit"), New HarmonyLib.HarmonyMethod(GetType(SPTTahunanSaveTests), NameOf(Done)))
            Patches.Patch(HarmonyLib.AccessTools.Method(GetType(System.Data.SqlClient.SqlCommand), "ExecuteNonQuery"), New HarmonyLib.HarmonyMethod(GetType(SPTTahunanSaveTests), NameOf(Sent)))
            Assert.True(SQL.SaveSPTTahunan(New ZENTAVIO.SPT With {.SPTNo = "S"}, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                           New List(Of ZENTAVIO.SPT1771IVBagianB) From {New ZENTAVIO.SPT1771IVBagianB With {.fgv = "S-0001", .SPTNo = "S", .No = "1"}},
                                           Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True), String.Join(vbLf, Errors))
        Finally
            Patches.UnpatchAll("BIS25Tests.SPTTahunanSave")
        End Try
        Dim Read = New System.Data.Linq.Mapping.AttributeMappingSource().GetModel(GetType(System.Data.Linq.DataContext)).GetMetaType(GetType(ZENTAVIO.SPT1771IVBagianB))
        Dim Insert = Inserts.Single(Function(Q) Q.Contains("SPT1771IVBagianB"))
        Dim Columns = Insert.Substring(Insert.IndexOf("(") + 1, Insert.IndexOf(")") - Insert.IndexOf("(") - 1).Split(","c).Select(Function(C) C.Trim("["c, "]"c, " "c))
        Assert.Equal(Read.PersistentDataMembers.Select(Function(M) M.MappedName).OrderBy(Function(N) N), Columns.OrderBy(Function(N) N))
    End Sub
End Class
