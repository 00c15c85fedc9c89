<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerLogTabPage
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.CountToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditHistoryPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteHistoryPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CountToolStripStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 509)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(599, 22)
        Me.StatusStrip1.TabIndex = 48
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'CountToolStripStatusLabel
        '
        Me.CountToolStripStatusLabel.Name = "CountToolStripStatusLabel"
        Me.CountToolStripStatusLabel.Size = New System.Drawing.Size(121, 17)
        Me.CountToolStripStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DataRichTextBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(599, 531)
        Me.Panel1.TabIndex = 55
        '
        'DataRichTextBox
        '
        Me.DataRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.DataRichTextBox.Name = "DataRichTextBox"
        Me.DataRichTextBox.Size = New System.Drawing.Size(599, 531)
        Me.DataRichTextBox.TabIndex = 0
        Me.DataRichTextBox.Text = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditHistoryPointToolStripMenuItem, Me.DeleteHistoryPointToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(180, 48)
        '
        'EditHistoryPointToolStripMenuItem
        '
        Me.EditHistoryPointToolStripMenuItem.Name = "EditHistoryPointToolStripMenuItem"
        Me.EditHistoryPointToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.EditHistoryPointToolStripMenuItem.Text = "Edit History Point"
        '
        'DeleteHistoryPointToolStripMenuItem
        '
        Me.DeleteHistoryPointToolStripMenuItem.Name = "DeleteHistoryPointToolStripMenuItem"
        Me.DeleteHistoryPointToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DeleteHistoryPointToolStripMenuItem.Text = "Delete History Point"
        '
        'CustomerLogTabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 531)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerLogTabPage"
        Me.Text = "Daftar History Point Pelanggan"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents CountToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditHistoryPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteHistoryPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataRichTextBox As System.Windows.Forms.RichTextBox
End Class
