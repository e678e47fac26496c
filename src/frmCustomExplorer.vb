Imports System.Management
Imports System.Text
Imports VMPCL
''' <summary>
''' One row for each drive that WMI reports, named as "C:\".
''' </summary>
Public Class frmCustomExplorer

    Private Sub frmCustomExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each drive reported by WMI's Win32_LogicalDisk becomes one row. Its Name comes as "C:",
        ' so the added backslash gives "C:\", the form the drive helpers below are called with.
        For Each disk As ManagementObject In New ManagementClass("Win32_LogicalDisk").GetInstances()
            livDrive.Items.Add(disk("Name").ToString & "\")
        Next
        ShowIcons()
    End Sub

    ''' <summary>Every row shows its drive's custom icon when one is set, else the default.</summary>
    Private Sub ShowIcons()
        ' The image list is emptied before every pass and refilled through ShowItemIcon, one call
        ' per row.
        ILDrive.Images.Clear()
        For Each item As ListViewItem In livDrive.Items
            ShowItemIcon(item, ILDrive, CurrentIcon(item.Text))
        Next
    End Sub

    Private Function CurrentIcon(ByVal driveName As String) As String()
        ' Nothing here means no custom icon is set for the drive. The default then comes from
        ' getDefaultDriveIconInfo, which gives imageres.dll with an index that depends on the
        ' drive's type.
        Dim iconInfo() As String = getDriveIconInfo(driveName)
        If iconInfo Is Nothing Then iconInfo = getDefaultDriveIconInfo(driveName)
        Return iconInfo
    End Function

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ' The button is enabled only while a row is selected, so item 0 exists here.
        Dim driveName As String = livDrive.SelectedItems(0).Text
        Dim iconInfo() As String = CurrentIcon(driveName)
        Dim iconIndex As Integer = CInt(iconInfo(1))
        ' A stored path may hold variables such as %SystemRoot%, so it is expanded before the
        ' dialog opens. The capacity of 500 caps how much of a chosen path the dialog writes back.
        Dim sargs As New StringBuilder(Environment.ExpandEnvironmentVariables(iconInfo(0)), 500)

        ' A non-zero result means OK. The dialog has then already put the chosen file into sargs
        ' and its index into iconIndex.
        If MyClsIcon.PickIconDlg(Handle, sargs, sargs.Capacity, iconIndex) <> 0 Then
            ' The icon is stored as "file,index". Picking icon 1 of a file stores "file,1" under
            ' DriveIcons\C\DefaultIcon for C:\.
            saveCustomDrive(driveName, sargs.ToString, CStr(iconIndex))
            ShowIcons()
            RefreshDesktop()
        End If
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        delCustomDrive(livDrive.SelectedItems(0).Text)
        ShowIcons()
        RefreshDesktop()
    End Sub

    Private Sub btnRestoreAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreAll.Click
        delAllCustomDrive()
        ShowIcons()
        RefreshDesktop()
    End Sub

    Private Sub livDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livDrive.SelectedIndexChanged
        btnChange.Enabled = livDrive.SelectedItems.Count > 0
        btnRestore.Enabled = btnChange.Enabled
    End Sub

End Class
