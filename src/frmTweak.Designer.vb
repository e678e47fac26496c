<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTweak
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents livDesktopSystemIcon As System.Windows.Forms.ListView
    Friend WithEvents CHClassName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ILDesktopIcon As System.Windows.Forms.ImageList
    Friend WithEvents chkSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnTweakOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Computer")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Internet Explorer")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Recycle Bin")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("User Files")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Control Panel")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Network")
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnTweakOK = New System.Windows.Forms.Button
        Me.ILDesktopIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.livDesktopSystemIcon = New System.Windows.Forms.ListView
        Me.CHClassName = New System.Windows.Forms.ColumnHeader
        Me.chkSelAll = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSelAll)
        Me.GroupBox1.Controls.Add(Me.livDesktopSystemIcon)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(18, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(478, 295)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Show/Hide system icons on Desktop (The checked is shown)"
        '
        'btnTweakOK
        '
        Me.btnTweakOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTweakOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTweakOK.Location = New System.Drawing.Point(402, 360)
        Me.btnTweakOK.Name = "btnTweakOK"
        Me.btnTweakOK.Size = New System.Drawing.Size(90, 24)
        Me.btnTweakOK.TabIndex = 2
        Me.btnTweakOK.Text = "OK"
        '
        'ILDesktopIcon
        '
        Me.ILDesktopIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ILDesktopIcon.ImageSize = New System.Drawing.Size(16, 16)
        Me.ILDesktopIcon.TransparentColor = System.Drawing.Color.Transparent
        '
        'livDesktopSystemIcon
        '
        Me.livDesktopSystemIcon.CheckBoxes = True
        Me.livDesktopSystemIcon.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHClassName})
        Me.livDesktopSystemIcon.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.StateImageIndex = 0
        ListViewItem1.Tag = "{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
        ListViewItem2.StateImageIndex = 0
        ListViewItem2.Tag = "{871C5380-42A0-1069-A2EA-08002B30309D}"
        ListViewItem3.StateImageIndex = 0
        ListViewItem3.Tag = "{645FF040-5081-101B-9F08-00AA002F954E}"
        ListViewItem4.StateImageIndex = 0
        ListViewItem4.Tag = "{59031a47-3f72-44a7-89c5-5595fe6b30ee}"
        ListViewItem5.StateImageIndex = 0
        ListViewItem5.Tag = "{5399E694-6CE5-4D6C-8FCE-1D8870FDCBA0}"
        ListViewItem6.StateImageIndex = 0
        ListViewItem6.Tag = "{F02C1A0D-BE21-4350-88B0-7367FC96EF3C}"
        Me.livDesktopSystemIcon.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.livDesktopSystemIcon.Location = New System.Drawing.Point(19, 22)
        Me.livDesktopSystemIcon.MultiSelect = False
        Me.livDesktopSystemIcon.Name = "livDesktopSystemIcon"
        Me.livDesktopSystemIcon.Size = New System.Drawing.Size(442, 129)
        Me.livDesktopSystemIcon.SmallImageList = Me.ILDesktopIcon
        Me.livDesktopSystemIcon.TabIndex = 1
        Me.livDesktopSystemIcon.UseCompatibleStateImageBehavior = False
        Me.livDesktopSystemIcon.View = System.Windows.Forms.View.Details
        '
        'CHClassName
        '
        Me.CHClassName.Text = ""
        Me.CHClassName.Width = 406
        '
        'chkSelAll
        '
        Me.chkSelAll.AutoSize = True
        Me.chkSelAll.Location = New System.Drawing.Point(19, 157)
        Me.chkSelAll.Name = "chkSelAll"
        Me.chkSelAll.Size = New System.Drawing.Size(74, 19)
        Me.chkSelAll.TabIndex = 2
        Me.chkSelAll.Text = "Select All"
        Me.chkSelAll.UseVisualStyleBackColor = True
        '
        'frmTweak
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(508, 392)
        Me.Controls.Add(Me.btnTweakOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTweak"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
