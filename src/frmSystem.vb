Imports System.Text
Imports Microsoft.Win32
Imports VMPCL
''' <summary>
''' Each row's Tag is "class ID,shell icon,value name", the IDs Module2 routes by: a class row names
''' a class ID (and the Recycle Bin's state as its value name), a folder row a Shell Icons number.
''' Column 1 holds a class's custom name.
''' </summary>
Public Class frmSystem

    Private Sub frmSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowRows()
    End Sub

    ''' <summary>
    ''' Every row shows its custom icon when one is set, else its default, and its custom name. The
    ''' Recycle Bin's two rows share one class, so all rows are shown again after each change.
    ''' </summary>
    Private Sub ShowRows()
        ILSystemIcon.Images.Clear()
        For Each item As ListViewItem In livSystemIcon.Items
            Dim id() As String = item.Tag.ToString.Split(","c)
            ShowItemIcon(item, ILSystemIcon, CurrentIcon(id))
            If id(0) <> "" Then item.SubItems(1).Text = GetCUCLSIDName(id(0))
        Next
    End Sub

    Private Function CurrentIcon(ByVal id() As String) As String()
        Dim iconInfo() As String
        If id(0) <> "" Then
            iconInfo = getCUCLSIDInfo(id(2), id(0))
            If iconInfo Is Nothing Then
                iconInfo = MyClsIcon.splitPathIndex(If(Registry.ClassesRoot.OpenSubKey("CLSID\" & id(0) & "\DefaultIcon")?.GetValue(id(2), ""), "").ToString)
            End If
        Else
            iconInfo = getShellIconInfo(id(1))
            If iconInfo Is Nothing Then iconInfo = New String() {"%SystemRoot%\System32\shell32.dll", id(1)}
        End If
        Return iconInfo
    End Function

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Dim item As ListViewItem = livSystemIcon.SelectedItems(0)
        Dim id() As String = item.Tag.ToString.Split(","c)
        Dim iconInfo() As String = CurrentIcon(id)
        Dim iconIndex As Integer = CInt(iconInfo(1))
        Dim sargs As New StringBuilder(Environment.ExpandEnvironmentVariables(iconInfo(0)), 500)

        If MyClsIcon.PickIconDlg(Handle, sargs, sargs.Capacity, iconIndex) <> 0 Then
            saveSystemIcon(item.Text, id(0), id(1), id(2), sargs.ToString, CStr(iconIndex))
            ShowRows()
            RefreshDesktop()
        End If
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim id() As String = livSystemIcon.SelectedItems(0).Tag.ToString.Split(","c)
        delSystemIcon(id(0), id(1), id(2))
        ShowRows()
        RefreshDesktop()
    End Sub

    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim item As ListViewItem = livSystemIcon.SelectedItems(0)
        Dim newName As String = InputBox("New name:", "Rename", If(item.SubItems(1).Text <> "", item.SubItems(1).Text, item.Text))
        ' An empty answer, as Cancel gives, changes nothing.
        If newName = "" Then Exit Sub
        SaveSystemIconName(item.Tag.ToString.Split(","c)(0), newName)
        ShowRows()
        RefreshDesktop()
    End Sub

    Private Sub btnRestoreName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreName.Click
        DelSystemIconName(livSystemIcon.SelectedItems(0).Tag.ToString.Split(","c)(0))
        ShowRows()
        RefreshDesktop()
    End Sub

    Private Sub livSystemIcon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livSystemIcon.SelectedIndexChanged
        Dim selected As Boolean = livSystemIcon.SelectedItems.Count > 0
        btnChange.Enabled = selected
        btnRestore.Enabled = selected
        ' Only a class has a name to change.
        btnRename.Enabled = selected AndAlso Not livSystemIcon.SelectedItems(0).Tag.ToString.StartsWith(",")
        btnRestoreName.Enabled = btnRename.Enabled
    End Sub

End Class
