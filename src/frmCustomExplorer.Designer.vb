<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomExplorer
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
        Me.components = New System.ComponentModel.Container()
        Me.livDrive = New System.Windows.Forms.ListView()
        Me.CHDrive = New System.Windows.Forms.ColumnHeader()
        Me.ILDrive = New System.Windows.Forms.ImageList(Me.components)
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.btnRestoreAll = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'livDrive
        '
        Me.livDrive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHDrive})
        Me.livDrive.FullRowSelect = True
        Me.livDrive.HideSelection = False
        Me.livDrive.Location = New System.Drawing.Point(13, 11)
        Me.livDrive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.livDrive.MultiSelect = False
        Me.livDrive.Name = "livDrive"
        Me.livDrive.Size = New System.Drawing.Size(482, 337)
        Me.livDrive.SmallImageList = Me.ILDrive
        Me.livDrive.TabIndex = 0
        Me.livDrive.UseCompatibleStateImageBehavior = False
        Me.livDrive.View = System.Windows.Forms.View.Details
        '
        'CHDrive
        '
        Me.CHDrive.Text = "Drive"
        Me.CHDrive.Width = 450
        '
        'ILDrive
        '
        Me.ILDrive.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ILDrive.ImageSize = New System.Drawing.Size(24, 24)
        Me.ILDrive.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnChange
        '
        Me.btnChange.Enabled = False
        Me.btnChange.Location = New System.Drawing.Point(402, 356)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(93, 26)
        Me.btnChange.TabIndex = 1
        Me.btnChange.Text = "Change Icon"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.Enabled = False
        Me.btnRestore.Location = New System.Drawing.Point(308, 356)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(93, 26)
        Me.btnRestore.TabIndex = 2
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnRestoreAll
        '
        Me.btnRestoreAll.Location = New System.Drawing.Point(214, 356)
        Me.btnRestoreAll.Name = "btnRestoreAll"
        Me.btnRestoreAll.Size = New System.Drawing.Size(93, 26)
        Me.btnRestoreAll.TabIndex = 3
        Me.btnRestoreAll.Text = "Restore All"
        Me.btnRestoreAll.UseVisualStyleBackColor = True
        '
        'frmCustomExplorer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(508, 392)
        Me.Controls.Add(Me.btnRestoreAll)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.livDrive)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmCustomExplorer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Explorer Icons"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents livDrive As System.Windows.Forms.ListView
    Friend WithEvents CHDrive As System.Windows.Forms.ColumnHeader
    Friend WithEvents ILDrive As System.Windows.Forms.ImageList
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnRestoreAll As System.Windows.Forms.Button
End Class
