' A tool strip label that, when Spring is true, widens to take the room left on its owner strip,
' sharing it with the other ToolStripVLabel items there.
Imports System.ComponentModel
Imports System.Design
Namespace Control
<ToolboxItem(True), DefaultEvent("TextChanged"), ToolboxBitmap("D:\IxroRel\IxroRel\app icon\v-label.png"), System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)>
Public Class ToolStripVLabel
    Inherits ToolStripLabel

    Sub New()

    End Sub
    Private _Spring As Boolean

    Public Property Spring As Boolean
        Get
            Return _Spring
        End Get
        Set(ByVal value As Boolean)
            _Spring = value
        End Set
    End Property

    Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
        If Not Spring Then Return MyBase.GetPreferredSize(constrainingSize)
        ' Owner must be set whenever Spring is true, since Or evaluates both sides; on overflow or
        ' a vertical strip the label falls back to DefaultSize.
        If Me.IsOnOverflow Or Me.Owner.Orientation = Orientation.Vertical Then Return DefaultSize
        Dim availableWidth As Integer = Me.Owner.DisplayRectangle.Width
        If Me.Owner.OverflowButton.Visible Then availableWidth -= Me.Owner.OverflowButton.Width + Me.Owner.OverflowButton.Margin.Horizontal
        Dim springBoxCount As Integer = 0
        ' Example: display width 400, hidden overflow button, one 100-wide item with margin 6, and
        ' two VLabels with margins 2 each give 400-106-2-2 = 290, split to 145; each VLabel is
        ' counted whether or not its Spring is set.
        For Each item As ToolStripItem In Me.Owner.Items
            If item.IsOnOverflow Then Continue For
            If TypeOf item Is ToolStripVLabel Then
                springBoxCount += 1
                availableWidth -= item.Margin.Horizontal
            Else
                availableWidth -= item.Width + item.Margin.Horizontal
            End If
        Next
        If (springBoxCount > 1) Then availableWidth = CInt(availableWidth / springBoxCount)
        If (availableWidth < DefaultSize.Width) Then availableWidth = DefaultSize.Width
        Dim preferredSize As Size = MyBase.GetPreferredSize(constrainingSize)
        preferredSize.Width = availableWidth
        Return preferredSize
    End Function
End Class
End Namespace
