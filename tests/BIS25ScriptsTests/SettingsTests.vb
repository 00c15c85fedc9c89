Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>
''' The Settings screen and the settings' readers, read from the sources, each setting name resolved to its number through
''' the built EnumSettings.
''' </summary>
Public Class SettingsTests
    Private Shared ReadOnly Settings As Type = Type.GetType("ZENTAVIO.AlriVio.Query+EnumSettings, ZENTAVIO", True)
    Private Const BoxRe As String = "\b(\w+)\.(?:Text|Checked|SelectedIndex|SelectedValue|Value|GetHtmlText|HtmlRichEditControl\.HtmlText)\b"

    Private Shared Function Number(name As String) As Integer
        Return Convert.ToInt32([Enum].Parse(Settings, name, True))
    End Function

    Private Shared Function Lines(name As String) As String()
        Return File.ReadAllLines(Path.Combine(Mappings.Root, "002_BIS25", "src", name))
    End Function

    ''' <summary>
    ''' SettingForm.3 saves each box under the number SettingForm.5 loads that box from (a load's boxes are those set
    ''' from its line up to the next setting it names), and no two boxes (radio buttons of one choice aside) under one.
    ''' </summary>
    <Fact>
    Public Sub EachBoxTheScreenSavesIsLoadedFromTheNumberItIsSavedUnder()
        Dim loads As New List(Of (Box As String, No As Integer))
        Dim text = Lines("SettingForm.5.vb")
        Dim at = Enumerable.Range(0, text.Length).Where(Function(i) text(i).Contains("EnumSettings.")).ToList
        For k = 0 To at.Count - 1
            Dim no = Number(Regex.Match(text(at(k)), "EnumSettings\.(\w+)").Groups(1).Value)
            Dim first = Regex.Match(text(at(k)), "Set(?:String|Integer)Setting\((\w+),")
            If first.Success Then loads.Add((first.Groups(1).Value, no))
            For i = at(k) To If(k + 1 < at.Count, at(k + 1) - 1, text.Length - 1)
                Dim target = Regex.Match(text(i), "^\s*" & BoxRe & "\s*=")
                If target.Success Then loads.Add((target.Groups(1).Value, no))
            Next
        Next
        Dim saves As New List(Of (Box As String, No As Integer))
        text = Lines("SettingForm.3.vb")
        For i = 0 To text.Length - 1
            Dim save = Regex.Match(text(i), "CreateSettingQuery\(SQuery, EnumSettings\.(\w+), (.*)\)\s*$")
            If Not save.Success Then Continue For
            Dim control = Regex.Match(save.Groups(2).Value, BoxRe)
            If Not control.Success Then control = Regex.Match(text(i - 1), BoxRe)
            saves.Add((control.Groups(1).Value, Number(save.Groups(1).Value)))
        Next
        Assert.True(saves.Count > 100)
        For Each save In saves
            Assert.True(loads.Contains(save), $"{save.Box} is saved under {save.No} and loaded from {String.Join(", ", loads.Where(Function(l) l.Box = save.Box).Select(Function(l) l.No))}")
        Next
        For Each dup In saves.Where(Function(s) Not s.Box.EndsWith("RadioButton")).Distinct.GroupBy(Function(s) s.No).Where(Function(g) g.Count > 1)
            Assert.True(False, $"{dup.Key} is saved from {String.Join(" and ", dup.Select(Function(s) s.Box))}")
        Next
    End Sub

    ''' <summary>
    ''' A new database (MasterDefault) holds, as a number, each setting the program converts to a number from GetSetting
    ''' (which gives "" for a missing row) and each whose row it reads before looking whether it is there.
    ''' </summary>
    <Fact>
    Public Sub ANewDatabaseHoldsEachSettingTheProgramConvertsToANumberOrReadsAsARow()
        Dim needed As New SortedSet(Of Integer)
        Dim converted As New Regex("\bC(?:Int|Dbl|Byte|Dec|Lng)\((?:SQL\.|Me\.)?GetSetting\((?:\w+\.)*EnumSettings\.(\w+)\)\)")
        Dim row As New Regex("(\w+)(?: As Setting)? = (?:SQL\.|Me\.)?SelectObject\(Of Setting\)\(DbColumns\.SettingNo, (?:\w+\.)*EnumSettings\.(\w+)(?<upto>.*?)\b\1\.SettingValue", RegexOptions.Singleline)
        For Each name In Mappings.SourceFiles("001_ZENTAVIO").Concat(Mappings.SourceFiles("002_BIS25"))
            Dim source = File.ReadAllText(name)
            For Each m As Match In converted.Matches(source)
                needed.Add(Number(m.Groups(1).Value))
            Next
            For Each m As Match In row.Matches(source)
                If Not Regex.IsMatch(m.Groups("upto").Value, "\b" & m.Groups(1).Value & " Is(?:Not)? Nothing") Then needed.Add(Number(m.Groups(2).Value))
            Next
        Next
        Assert.True(needed.Count > 5)
        Dim script = QueryNames.Parse(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "MasterDefault.sql")), New List(Of String))
        Dim c As New ScriptsTests.Collector
        script.Accept(c)
        Dim seeded = c.Fragments.OfType(Of InsertStatement).
            Where(Function(i) CType(i.InsertSpecification.Target, NamedTableReference).SchemaObject.BaseIdentifier.Value = "Settings").
            SelectMany(Function(i) c.Fragments.OfType(Of InlineDerivedTable).Where(Function(t) t.StartOffset > i.StartOffset AndAlso t.StartOffset < i.StartOffset + i.FragmentLength)).
            SelectMany(Function(t) t.RowValues).
            ToDictionary(Function(r) CInt(CType(r.ColumnValues(0), IntegerLiteral).Value), Function(r) CType(r.ColumnValues(2), StringLiteral).Value)
        For Each no In needed
            Assert.True(seeded.ContainsKey(no), $"setting {no} has no row on a new database")
            Assert.True(Decimal.TryParse(seeded(no), Nothing), $"setting {no} is seeded as '{seeded(no)}'")
        Next
    End Sub
End Class
