''' <summary>
''' Repair writes the icon cache size, resets the .ico file type, and restarts Explorer so that it
''' builds a fresh icon cache.
''' </summary>
Public Class frmRepair

    Private Sub frmRepair_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no size stored the box keeps its own default.
        Try
            nudCacheSize.Value = DesktopIconCache
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepair.Click
        Try
            DesktopIconCache = CInt(nudCacheSize.Value)
        Catch ex As Exception
            MessageBox.Show("Unable to change the icon cache size!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        RestoreIconThumbnail()
        killExplorer()
        RefreshDesktop()
        Me.Cursor = Cursors.Default
        MessageBox.Show("System icons repaired!", "Finish", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
