<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.MasterToolStripDropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.TransaksiToolStripDropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.AssetToolStripDropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.UserToolStripDropDownButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(343, 56)
        Me.Label2.TabIndex = 4
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MasterToolStripDropDownButton, Me.TransaksiToolStripDropDownButton, Me.AssetToolStripDropDownButton, Me.UserToolStripDropDownButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(343, 103)
        Me.ToolStrip1.TabIndex = 9
        '
        'MasterToolStripDropDownButton
        '
        Me.MasterToolStripDropDownButton.Image = CType(resources.GetObject("MasterToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.MasterToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MasterToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MasterToolStripDropDownButton.Name = "MasterToolStripDropDownButton"
        Me.MasterToolStripDropDownButton.Size = New System.Drawing.Size(23, 100)
        Me.MasterToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TransaksiToolStripDropDownButton
        '
        Me.TransaksiToolStripDropDownButton.Image = CType(resources.GetObject("TransaksiToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.TransaksiToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TransaksiToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TransaksiToolStripDropDownButton.Name = "TransaksiToolStripDropDownButton"
        Me.TransaksiToolStripDropDownButton.Size = New System.Drawing.Size(23, 100)
        Me.TransaksiToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'AssetToolStripDropDownButton
        '
        Me.AssetToolStripDropDownButton.Image = CType(resources.GetObject("AssetToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.AssetToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AssetToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AssetToolStripDropDownButton.Name = "AssetToolStripDropDownButton"
        Me.AssetToolStripDropDownButton.Size = New System.Drawing.Size(23, 100)
        Me.AssetToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'UserToolStripDropDownButton
        '
        Me.UserToolStripDropDownButton.Image = CType(resources.GetObject("UserToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.UserToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UserToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UserToolStripDropDownButton.Name = "UserToolStripDropDownButton"
        Me.UserToolStripDropDownButton.Size = New System.Drawing.Size(23, 100)
        Me.UserToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DatabaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 210)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatabaseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Management"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents MasterToolStripDropDownButton As ToolStripButton
    Friend WithEvents TransaksiToolStripDropDownButton As ToolStripButton
    Friend WithEvents AssetToolStripDropDownButton As ToolStripButton
    Friend WithEvents UserToolStripDropDownButton As ToolStripButton
End Class
