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
End Class
