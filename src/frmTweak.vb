''' <summary>
''' Loads the desktop system icons into a checkable list with images. OK writes the checked items
''' back and refreshes the shell. The select-all box sets every item's check to its own state.
''' </summary>
Public Class frmTweak

    Private Sub frmTweak_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDesktopSystemIcons(livDesktopSystemIcon, ILDesktopIcon)
    End Sub

    Private Sub btnTweakOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTweakOK.Click
        btnTweakOK.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents paints the disabled button and wait cursor before the blocking write begins.
        System.Windows.Forms.Application.DoEvents()
        SetDesktopSystemIcon(livDesktopSystemIcon)
        RefreshDesktop()
        Me.Cursor = Cursors.Default
        btnTweakOK.Enabled = True
    End Sub

    Private Sub chkSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelAll.CheckedChanged
        SelectAll(chkSelAll.Checked)
    End Sub

    Private Sub SelectAll(ByVal SelectAll As Boolean)
        Dim itm As ListViewItem
        For Each itm In livDesktopSystemIcon.Items
            itm.Checked = SelectAll
        Next
    End Sub

End Class
