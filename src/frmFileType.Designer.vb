<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileType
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
        Me.livFileType = New System.Windows.Forms.ListView()
        Me.CHExtension = New System.Windows.Forms.ColumnHeader()
        Me.CHName = New System.Windows.Forms.ColumnHeader()
        Me.CHDefaultIcon = New System.Windows.Forms.ColumnHeader()
        Me.CHFileType = New System.Windows.Forms.ColumnHeader()
        Me.CHOldDefault = New System.Windows.Forms.ColumnHeader()
        Me.ILFileType = New System.Windows.Forms.ImageList(Me.components)
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'livFileType
        '
        Me.livFileType.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHExtension, Me.CHName, Me.CHDefaultIcon, Me.CHFileType, Me.CHOldDefault})
        Me.livFileType.FullRowSelect = True
        Me.livFileType.HideSelection = False
        Me.livFileType.Location = New System.Drawing.Point(13, 11)
        Me.livFileType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.livFileType.MultiSelect = False
        Me.livFileType.Name = "livFileType"
        Me.livFileType.Size = New System.Drawing.Size(482, 337)
        Me.livFileType.SmallImageList = Me.ILFileType
        Me.livFileType.TabIndex = 0
        Me.livFileType.UseCompatibleStateImageBehavior = False
        Me.livFileType.View = System.Windows.Forms.View.Details
        '
        'CHExtension
        '
        Me.CHExtension.Text = "Extension Name"
        Me.CHExtension.Width = 140
        '
        'CHName
        '
        Me.CHName.Text = "File Type Name"
        Me.CHName.Width = 310
        '
        'CHDefaultIcon
        '
        Me.CHDefaultIcon.Text = "DefaultIcon"
        Me.CHDefaultIcon.Width = 0
        '
        'CHFileType
        '
        Me.CHFileType.Text = "File Type"
        Me.CHFileType.Width = 0
        '
        'CHOldDefault
        '
        Me.CHOldDefault.Text = "Old Default"
        Me.CHOldDefault.Width = 0
        '
        'ILFileType
        '
        Me.ILFileType.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ILFileType.ImageSize = New System.Drawing.Size(24, 24)
        Me.ILFileType.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnChange
        '
        Me.btnChange.Enabled = False
        Me.btnChange.Location = New System.Drawing.Point(402, 356)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(93, 26)
        Me.btnChange.TabIndex = 2
        Me.btnChange.Text = "Change Icon"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.Enabled = False
        Me.btnRestore.Location = New System.Drawing.Point(308, 356)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(93, 26)
        Me.btnRestore.TabIndex = 3
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'frmFileType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(508, 392)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.livFileType)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmFileType"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents livFileType As System.Windows.Forms.ListView
    Friend WithEvents CHExtension As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHDefaultIcon As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHOldDefault As System.Windows.Forms.ColumnHeader
    Friend WithEvents ILFileType As System.Windows.Forms.ImageList
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents CHFileType As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
