Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace Control
<ToolboxBitmap("D:\IxroRel\IxroRel\app icon\font-combobox.png")>
Public Class FontComboBox
    Inherits VComboBox

    Public Sub New()
        MyBase.new()
        MyBase.Drawmode = Windows.Forms.DrawMode.OwnerDrawFixed
        ' The families are read once, here; fonts installed later do not appear until a new
        ' control is created.
        Dim Textob As New InstalledFontCollection
        Dim Fonts() As FontFamily = Textob.Families
        MyBase.Items.AddRange(Fonts)
    End Sub
    Protected Overrides Sub OnSelectedIndexChanged(e As System.EventArgs)
        If TypeOf Me.SelectedItem Is FontFamily Then
            Dim Font As FontFamily = CType(MyBase.SelectedItem, FontFamily)
            Me.Text = Font.Name
            ' The control's own font becomes the chosen family, bold, at the current size.
            Me.Font = New Font(Font.Name, MyBase.Font.Size, FontStyle.Bold)
        End If
        MyBase.OnSelectedIndexChanged(e)
    End Sub
    Protected Overrides Sub OnSelectedItemChanged(e As EventArgs)
        MyBase.OnSelectedItemChanged(e)
    End Sub
    Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        e.DrawFocusRectangle()
        If e.Index = -1 Then return
        ' Every item is expected to be a FontFamily; anything else fails this cast.
        Dim font = CType(Items(e.Index), FontFamily)
        ' A Font cannot be created in a style the family lacks, so the first available of regular,
        ' italic or bold is used; otherwise no text is drawn.
        If font.IsStyleAvailable(FontStyle.Regular) Then
            e.Graphics.DrawString(font.Name, New Font(font, Me.Font.Size, FontStyle.Regular), New SolidBrush(e.ForeColor), e.Bounds.X, e.Bounds.Y)
        ElseIf font.IsStyleAvailable(FontStyle.Italic) Then
            e.Graphics.DrawString(font.Name, New Font(font, Me.Font.Size, FontStyle.Italic), New SolidBrush(e.ForeColor), e.Bounds.X, e.Bounds.Y)
        ElseIf font.IsStyleAvailable(FontStyle.Bold) Then
            e.Graphics.DrawString(font.Name, New Font(font, Me.Font.Size, FontStyle.Bold), New SolidBrush(e.ForeColor), e.Bounds.X, e.Bounds.Y)
        End If
        MyBase.OnDrawItem(e)
    End Sub
End Class
End Namespace
