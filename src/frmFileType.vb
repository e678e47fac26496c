' Lists file types and lets the user change or restore the icon each one uses. Each row keeps its
' current icon location as "path,index" in sub-item 2. Once the icon is changed, the row keeps the
' original location in sub-item 4. Sub-item 3 is the key passed to BackupDefaultIcon, ChangeIcon
' and DeleteOldDefault. Change saves the original before writing a new icon, Restore writes it
' back and clears it, and both then rerun the selection handler to reset the buttons.
Imports System.Text
Imports VMPCL
Public Class frmFileType

    Private Sub frmFileType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled from the timer tick rather than here, so the form can appear before
        ' the slow load runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disposing the timer makes this tick run only once.
        Timer1.Dispose()
        Me.Cursor = Cursors.WaitCursor
        GetFileType(livFileType, ILFileType)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        If livFileType.SelectedItems.Count = 0 Then Exit Sub
        ' An empty sub-item 4 means no backup exists yet, so only the first change saves the
        ' original; later changes keep that first value.
        If livFileType.SelectedItems(0).SubItems(4).Text = "" Then
            If Not BackupDefaultIcon(livFileType.SelectedItems(0).SubItems(3).Text, livFileType.SelectedItems(0).SubItems(2).Text) Then
                MessageBox.Show("Unable to backup icon!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                livFileType.SelectedItems(0).SubItems(4).Text = livFileType.SelectedItems(0).SubItems(2).Text
            End If

        End If

        Try
            Dim strIconLocation As String = livFileType.SelectedItems(0).SubItems(2).Text
            Dim iconAddress As String = MyClsIcon.splitPathIndex(strIconLocation)(0)
            Dim iconIndex As Integer = CInt(MyClsIcon.splitPathIndex(strIconLocation)(1))
            Dim selIcon As Integer
            ' The builder, with capacity 500, is the writable buffer the dialog fills; the chosen
            ' file path is read back from it after the call.
            Dim sargs As New StringBuilder(iconAddress, 500)

            selIcon = MyClsIcon.PickIconDlg(Handle, sargs, sargs.Capacity, iconIndex)
            iconAddress = sargs.ToString()
            ' A zero result from the dialog leaves everything unchanged.
            If selIcon <> 0 Then

                Dim winIcon As System.Drawing.Icon

                winIcon = MyClsIcon.ExtractIcons(iconAddress, iconIndex)
                ' Address and index are rejoined as "path,index", e.g. "x.dll" and 4 give
                ' "x.dll,4".
                livFileType.SelectedItems(0).SubItems(2).Text = iconAddress & "," & iconIndex
                ILFileType.Images.Add(winIcon)

                Application.DoEvents()
                ' Clearing the image index before setting it to the newly appended last image
                ' forces the row to redraw; DoEvents lets it repaint in between.
                livFileType.SelectedItems(0).ImageIndex = -1
                Application.DoEvents()
                livFileType.SelectedItems(0).ImageIndex = ILFileType.Images.Count - 1

                ChangeIcon(livFileType.SelectedItems(0).SubItems(3).Text, livFileType.SelectedItems(0).SubItems(2).Text)
                ' Red marks a changed row; Restore sets it back to black.
                livFileType.SelectedItems(0).ForeColor = Color.Red
                ' Called directly to recompute whether Restore is enabled.
                livFileType_SelectedIndexChanged(Nothing, Nothing)
                MessageBox.Show(livFileType.SelectedItems(0).SubItems(1).Text & " icon changed successfully!", "Finish", MessageBoxButtons.OK, MessageBoxIcon.Information)
                RefreshDesktop()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Try
            ChangeIcon(livFileType.SelectedItems(0).SubItems(3).Text, livFileType.SelectedItems(0).SubItems(4).Text)

            ' The backup for this key is removed once its value has been written back.
            DeleteOldDefault(livFileType.SelectedItems(0).SubItems(3).Text)

            livFileType.SelectedItems(0).SubItems(2).Text = livFileType.SelectedItems(0).SubItems(4).Text

            ' An empty backup makes the next Change take a fresh backup.
            livFileType.SelectedItems(0).SubItems(4).Text = ""

            Dim strIconLocation As String = livFileType.SelectedItems(0).SubItems(2).Text
            Dim strIconAddress As String = MyClsIcon.splitPathIndex(strIconLocation)(0)
            Dim iIconIndex As Integer = CInt(MyClsIcon.splitPathIndex(strIconLocation)(1))
            Dim winIcon As System.Drawing.Icon

            winIcon = MyClsIcon.ExtractIcons(strIconAddress, iIconIndex)
            ILFileType.Images.Add(winIcon)

            Application.DoEvents()
            livFileType.SelectedItems(0).ImageIndex = -1
            Application.DoEvents()
            livFileType.SelectedItems(0).ImageIndex = ILFileType.Images.Count - 1


            livFileType.SelectedItems(0).ForeColor = Color.Black
            livFileType_SelectedIndexChanged(Nothing, Nothing)
            MessageBox.Show(livFileType.SelectedItems(0).SubItems(1).Text & " icon restored!", "Finish", MessageBoxButtons.OK, MessageBoxIcon.Information)
            RefreshDesktop()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub livFileType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livFileType.SelectedIndexChanged
        Try
            If (livFileType.SelectedItems.Count > 0) Then
                btnChange.Enabled = True
                Dim strIconLocation As String = livFileType.SelectedItems(0).SubItems(2).Text
                Dim strOldIconLocation As String = livFileType.SelectedItems(0).SubItems(4).Text
                If strOldIconLocation <> "" Then
                    ' Locations are compared after expanding environment variables and ignoring
                    ' case, so "%SystemRoot%\x.dll,1" equals "C:\windows\x.dll,1" when SystemRoot
                    ' expands to C:\Windows, and Restore stays disabled.
                    If Environment.ExpandEnvironmentVariables(strIconLocation).ToLower <> Environment.ExpandEnvironmentVariables(strOldIconLocation).ToLower Then
                        btnRestore.Enabled = True
                    Else
                        btnRestore.Enabled = False
                    End If

                Else
                    btnRestore.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
