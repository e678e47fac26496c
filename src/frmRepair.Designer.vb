<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepair
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCacheSize = New System.Windows.Forms.Label()
        Me.nudCacheSize = New System.Windows.Forms.NumericUpDown()
        Me.btnRepair = New System.Windows.Forms.Button()
        CType(Me.nudCacheSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCacheSize
        '
        Me.lblCacheSize.AutoSize = True
        Me.lblCacheSize.Location = New System.Drawing.Point(13, 15)
        Me.lblCacheSize.Name = "lblCacheSize"
        Me.lblCacheSize.Size = New System.Drawing.Size(200, 15)
        Me.lblCacheSize.TabIndex = 0
        Me.lblCacheSize.Text = "Icon cache size (Max Cached Icons):"
        '
        'nudCacheSize
        '
        Me.nudCacheSize.Location = New System.Drawing.Point(240, 12)
        Me.nudCacheSize.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudCacheSize.Name = "nudCacheSize"
        Me.nudCacheSize.Size = New System.Drawing.Size(100, 23)
        Me.nudCacheSize.TabIndex = 1
        Me.nudCacheSize.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'btnRepair
        '
        Me.btnRepair.Location = New System.Drawing.Point(402, 356)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Size = New System.Drawing.Size(93, 26)
        Me.btnRepair.TabIndex = 2
        Me.btnRepair.Text = "Repair"
        Me.btnRepair.UseVisualStyleBackColor = True
        '
        'frmRepair
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(508, 392)
        Me.Controls.Add(Me.btnRepair)
        Me.Controls.Add(Me.nudCacheSize)
        Me.Controls.Add(Me.lblCacheSize)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmRepair"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Repair Icons"
        CType(Me.nudCacheSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCacheSize As System.Windows.Forms.Label
    Friend WithEvents nudCacheSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRepair As System.Windows.Forms.Button
End Class
