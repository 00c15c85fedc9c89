' Lists every installed font family in an owner-drawn combo box, draws each entry's name in its
' own family, and switches the control's font to the family the user picks. The constructor fills
' Items with FontFamily objects, and both OnDrawItem and OnSelectedIndexChanged cast items back to
' FontFamily. OwnedFont keeps the last font the control built for itself, so that font can be
' disposed when a newer one replaces it.
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace Control
<ToolboxBitmap("D:\IxroRel\IxroRel\app icon\font-combobox.png")>
Public Class FontComboBox
    Inherits VComboBox

    Public Sub New()
        MyBase.new()
        ' OwnerDrawFixed routes every item through OnDrawItem, and all items share one ItemHeight.
        MyBase.Drawmode = Windows.Forms.DrawMode.OwnerDrawFixed
        ' The families array is added to Items before the Using block disposes the collection.
        Using Textob As New InstalledFontCollection
            Dim Fonts() As FontFamily = Textob.Families
            MyBase.Items.AddRange(Fonts)
        End Using
    End Sub
    ''' <summary>
    ''' Nothing until the first selection, then always the font most recently assigned to Me.Font by
    ''' this class.
    ''' </summary>
    Private OwnedFont As Font
    Protected Overrides Sub OnSelectedIndexChanged(e As System.EventArgs)
        If TypeOf Me.SelectedItem Is FontFamily Then
            Dim Font As FontFamily = CType(MyBase.SelectedItem, FontFamily)
            Me.Text = Font.Name
            ' The control's own font becomes the chosen family, bold where the family has it, at the current size.
            Dim Style As FontStyle = FontStyle.Bold
            ' Falls back from Bold to Regular, then to Italic without a check; for example, a
            ' family offering only Regular and Italic ends up Regular.
            If Not Font.IsStyleAvailable(Style) Then Style = If(Font.IsStyleAvailable(FontStyle.Regular), FontStyle.Regular, FontStyle.Italic)
            ' The size comes from the current font, so the size carries over from one selection to
            ' the next.
            Me.Font = New Font(Font.Name, MyBase.Font.Size, Style)
            ' The new font is assigned before the old one is disposed, so the control never holds
            ' a disposed font.
            If OwnedFont IsNot Nothing Then OwnedFont.Dispose()
            OwnedFont = Me.Font
        End If
        MyBase.OnSelectedIndexChanged(e)
    End Sub
    Protected Overrides Sub OnSelectedItemChanged(e As EventArgs)
        MyBase.OnSelectedItemChanged(e)
    End Sub
    Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        e.DrawFocusRectangle()
        ' Index -1 means there is no item to draw, so only the background and focus rectangle are
        ' painted.
        If e.Index = -1 Then return
        Dim font = CType(Items(e.Index), FontFamily)
        Using TextBrush As New SolidBrush(e.ForeColor)
        ' Uses the first available style in the order Regular, Italic, Bold; a family with none of
        ' these gets no text.
        If font.IsStyleAvailable(FontStyle.Regular) Then
            Using ItemFont As New Font(font, Me.Font.Size, FontStyle.Regular)
                e.Graphics.DrawString(font.Name, ItemFont, TextBrush, e.Bounds.X, e.Bounds.Y)
            End Using
        ElseIf font.IsStyleAvailable(FontStyle.Italic) Then
            Using ItemFont As New Font(font, Me.Font.Size, FontStyle.Italic)
                e.Graphics.DrawString(font.Name, ItemFont, TextBrush, e.Bounds.X, e.Bounds.Y)
            End Using
        ElseIf font.IsStyleAvailable(FontStyle.Bold) Then
            Using ItemFont As New Font(font, Me.Font.Size, FontStyle.Bold)
                e.Graphics.DrawString(font.Name, ItemFont, TextBrush, e.Bounds.X, e.Bounds.Y)
            End Using
        End If
        End Using
        MyBase.OnDrawItem(e)
    End Sub
End Class
End Namespace
