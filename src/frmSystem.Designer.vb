<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystem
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Computer", ""})
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Network", ""})
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Recycle Bin (empty)", ""})
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Recycle Bin (full)", ""})
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"User Files", ""})
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Folder (closed)", ""})
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Folder (open)", ""})
        Me.livSystemIcon = New System.Windows.Forms.ListView()
        Me.CHIconName = New System.Windows.Forms.ColumnHeader()
        Me.CHCustomName = New System.Windows.Forms.ColumnHeader()
        Me.ILSystemIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnRestoreName = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'livSystemIcon
        '
        Me.livSystemIcon.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHIconName, Me.CHCustomName})
        Me.livSystemIcon.FullRowSelect = True
        Me.livSystemIcon.HideSelection = False
        ListViewItem1.Tag = "{20D04FE0-3AEA-1069-A2D8-08002B30309D},,"
        ListViewItem2.Tag = "{208D2C60-3AEA-1069-A2D7-08002B30309D},,"
        ListViewItem3.Tag = "{645FF040-5081-101B-9F08-00AA002F954E},,Empty"
        ListViewItem4.Tag = "{645FF040-5081-101B-9F08-00AA002F954E},,Full"
        ListViewItem5.Tag = "{59031a47-3f72-44a7-89c5-5595fe6b30ee},,"
        ListViewItem6.Tag = ",3,"
        ListViewItem7.Tag = ",4,"
        Me.livSystemIcon.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7})
        Me.livSystemIcon.Location = New System.Drawing.Point(13, 11)
        Me.livSystemIcon.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.livSystemIcon.MultiSelect = False
        Me.livSystemIcon.Name = "livSystemIcon"
        Me.livSystemIcon.Size = New System.Drawing.Size(482, 337)
        Me.livSystemIcon.SmallImageList = Me.ILSystemIcon
        Me.livSystemIcon.TabIndex = 0
        Me.livSystemIcon.UseCompatibleStateImageBehavior = False
        Me.livSystemIcon.View = System.Windows.Forms.View.Details
        '
        'CHIconName
        '
        Me.CHIconName.Text = "System Icon"
        Me.CHIconName.Width = 200
        '
        'CHCustomName
        '
        Me.CHCustomName.Text = "Custom Name"
        Me.CHCustomName.Width = 250
        '
        'ILSystemIcon
        '
        Me.ILSystemIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ILSystemIcon.ImageSize = New System.Drawing.Size(24, 24)
        Me.ILSystemIcon.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnChange
        '
        Me.btnChange.Enabled = False
        Me.btnChange.Location = New System.Drawing.Point(402, 356)
        Me.btnChange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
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
        Me.btnRestore.Text = "Restore Icon"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnRename
        '
        Me.btnRename.Enabled = False
        Me.btnRename.Location = New System.Drawing.Point(214, 356)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(93, 26)
        Me.btnRename.TabIndex = 3
        Me.btnRename.Text = "Rename"
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'btnRestoreName
        '
        Me.btnRestoreName.Enabled = False
        Me.btnRestoreName.Location = New System.Drawing.Point(120, 356)
        Me.btnRestoreName.Name = "btnRestoreName"
        Me.btnRestoreName.Size = New System.Drawing.Size(93, 26)
        Me.btnRestoreName.TabIndex = 4
        Me.btnRestoreName.Text = "Restore Name"
        Me.btnRestoreName.UseVisualStyleBackColor = True
        '
        'frmSystem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(508, 392)
        Me.Controls.Add(Me.btnRestoreName)
        Me.Controls.Add(Me.btnRename)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.livSystemIcon)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSystem"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "System Icons"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents livSystemIcon As System.Windows.Forms.ListView
    Friend WithEvents CHIconName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHCustomName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ILSystemIcon As System.Windows.Forms.ImageList
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents btnRestoreName As System.Windows.Forms.Button
End Class
