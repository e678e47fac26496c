' Stand-in for the Windows shell's Change Icon dialog (PickIconDlg in shell32.dll), which can't be
' had off Windows. It is compiled into VMPCL and lists a file's icons through MyClsIcon.ExtractIcons.
Imports System.Text

Partial Public Class MyClsIcon

    ''' <summary>
    ''' Opens on the file in path and the icon at index. OK writes the chosen file into path and
    ''' its icon's index into index and returns non-zero; Cancel returns 0 and changes nothing.
    ''' </summary>
    Public Shared Function PickIconDlg(ByVal hwnd As IntPtr, ByVal path As StringBuilder, ByVal capacity As Integer, ByRef index As Integer) As Integer
        Using dialog As New PickIconDialog(path.ToString, index)
            If dialog.ShowDialog(Control.FromHandle(hwnd)) <> DialogResult.OK OrElse dialog.livIcon.SelectedIndices.Count = 0 Then Return 0
            path.Length = 0
            path.Append(dialog.txtFile.Text, 0, Math.Min(dialog.txtFile.Text.Length, capacity - 1))
            index = dialog.livIcon.SelectedIndices(0)
            Return 1
        End Using
    End Function
End Class

Friend Class PickIconDialog
    Inherits Form

    Friend ReadOnly txtFile As New TextBox With {.Location = New Point(12, 12), .Size = New Size(300, 23), .ReadOnly = True}
    Friend ReadOnly livIcon As New ListView With {.Location = New Point(12, 44), .Size = New Size(396, 200), .MultiSelect = False, .HideSelection = False, .LargeImageList = New ImageList With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth32Bit}}
    Private WithEvents btnBrowse As New Button With {.Text = "Browse...", .Location = New Point(318, 11), .Size = New Size(90, 25)}
    Private ReadOnly btnOK As New Button With {.Text = "OK", .Location = New Point(222, 254), .Size = New Size(90, 25), .DialogResult = DialogResult.OK}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .Location = New Point(318, 254), .Size = New Size(90, 25), .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal file As String, ByVal index As Integer)
        Text = "Change Icon"
        ClientSize = New Size(420, 291)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {txtFile, btnBrowse, livIcon, btnOK, btnCancel})
        ShowIcons(file)
        If index >= 0 AndAlso index < livIcon.Items.Count Then livIcon.Items(index).Selected = True
    End Sub

    Private Sub ShowIcons(ByVal file As String)
        txtFile.Text = file
        livIcon.Items.Clear()
        livIcon.LargeImageList.Images.Clear()
        Dim icon As Icon = MyClsIcon.ExtractIcons(file, 0)
        While icon IsNot Nothing
            livIcon.LargeImageList.Images.Add(icon)
            livIcon.Items.Add(CStr(livIcon.Items.Count), livIcon.Items.Count)
            icon = MyClsIcon.ExtractIcons(file, livIcon.Items.Count)
        End While
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Using open As New OpenFileDialog With {.Filter = "Icon files (*.ico;*.dll;*.exe)|*.ico;*.dll;*.exe|All files|*.*"}
            If open.ShowDialog(Me) = DialogResult.OK Then ShowIcons(open.FileName)
        End Using
    End Sub
End Class
