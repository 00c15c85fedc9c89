Imports System.Reflection
Imports DevExpress.XtraCharts
Imports Xunit

''' <summary>The events joined on AdjustmentForm and AdvanceReportForm (each doing what its name calls for), raised on forms made as the program makes them.</summary>
Public Class EventsTests

    <Fact>
    Public Sub AdjustmentNumberShowsItsInfoLineAndPositiveShowsPrice()
        Using f As New BIS25.AdjustmentForm
            Dim info = Part(Of Label)(f, "InfoLabel")
            Dim number = Part(Of TextBox)(f, "AdjustmentNoMultiTypeTextBox")
            Dim positive = Part(Of CheckBox)(f, "IsPositiveCheckBox")
            Dim price = Part(Of DataGridViewColumn)(f, "PriceColumn")
            ' Taken off the form, which Load would need a database to show, the line tells its own visibility.
            info.Parent.Controls.Remove(info)

            ' The created/edited line belongs to the loaded adjustment's number only, in any case.
            f.EditedObject = New ZENTAVIO.Adjustment With {.AdjustmentID = "ADJ-7"}
            info.Text = "Created By: A"
            number.Text = "adj-7"
            Assert.True(info.Visible)
            number.Text = "ADJ-8"
            Assert.False(info.Visible)
            f.EditedObject = Nothing
            number.Text = "ADJ-7"
            Assert.False(info.Visible)

            ' The price column is asked for on positive adjustments only.
            Assert.False(price.Visible)
            positive.Checked = True
            Assert.True(price.Visible)
            positive.Checked = False
            Assert.False(price.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ChosenChartTypeDrawsTheChart()
        Using f As New BIS25.AdvanceReportForm
            Dim chartType = Part(Of ComboBox)(f, "ChartTypeMultiColumnComboBox")
            Dim chart = Part(Of ChartControl)(f, "ChartControl1")
            ' The form offers the chart types as its Load does.
            For Each v In {ViewType.Bar, ViewType.Pie, ViewType.Line}
                chartType.Items.Add(v)
            Next
            chartType.SelectedItem = ViewType.Pie
            Assert.Equal(ViewType.Pie, chart.SeriesTemplate.View)
            chartType.SelectedItem = ViewType.Line
            Assert.Equal(ViewType.Line, chart.SeriesTemplate.View)
        End Using
    End Sub

End Class

Friend Module FormParts
    ''' <summary>A control of the form, which the designer keeps as a Friend member.</summary>
    Function Part(Of T)(owner As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = owner.GetType().GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, flags).GetValue(owner)), T)
    End Function

    ''' <summary>Binds the form's combo box to the one item and selects it, as a user's pick does.</summary>
    Sub Choose(f As Form, name As String, member As String, item As Object)
        Dim combo = Part(Of ComboBox)(f, name)
        combo.ValueMember = member
        combo.DataSource = New List(Of Object) From {item}
        combo.SelectedIndex = 0
    End Sub
End Module
