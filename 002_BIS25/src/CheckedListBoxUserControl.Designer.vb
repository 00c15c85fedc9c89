<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckedListBoxUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.VCheckedListBox1 = New IxroRel.Control.vCheckedListBox()
        Me.SuspendLayout()
        '
        'VCheckedListBox1
        '
        Me.VCheckedListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.VCheckedListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.VCheckedListBox1.FormattingEnabled = True
        Me.VCheckedListBox1.ItemHeight = 15
        Me.VCheckedListBox1.Location = New System.Drawing.Point(0, 0)
        Me.VCheckedListBox1.Name = "VCheckedListBox1"
        Me.VCheckedListBox1.Size = New System.Drawing.Size(185, 195)
        Me.VCheckedListBox1.TabIndex = 0
        '
        'CheckListBoxUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.VCheckedListBox1)
        Me.DoubleBuffered = True
        Me.Name = "CheckListBoxUserControl"
        Me.Size = New System.Drawing.Size(185, 198)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VCheckedListBox1 As IxroRel.Control.vCheckedListBox

End Class
