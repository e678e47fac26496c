Imports IconManager

Public Class SystemTests
    Inherits RegistryTest

    Private Const Computer As String = "{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
    Private Const RecycleBin As String = "{645FF040-5081-101B-9F08-00AA002F954E}"
    Private Const UserFiles As String = "{59031a47-3f72-44a7-89c5-5595fe6b30ee}"
    ''' <summary>
    ''' Per-user overrides are written under Explorer\CLSID in CurrentUser, while the defaults the
    ''' screen shows are read from CLSID under ClassesRoot.
    ''' </summary>
    Private Const CustomCLSID As String = Explorer & "\CLSID\"
    ''' <summary>
    ''' Numbered shell icons sit in LocalMachine, one value per icon index.
    ''' </summary>
    Private Const ShellIcons As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Icons"

    ''' <summary>
    ''' Besides finding the row, this selects it, since Change, Rename and both Restore buttons act
    ''' on the selected row; Single throws if the caption is absent or repeated.
    ''' </summary>
    Private Shared Function Row(ByVal screen As frmSystem, ByVal text As String) As ListViewItem
        Dim item As ListViewItem = screen.livSystemIcon.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = text)
        item.Selected = True
        Return item
    End Function

    <Fact>
    Public Sub ChangesAndRestoresIcons()
        ' Seeds defaults for Computer, the Recycle Bin's Full state and shell icon 3 so those rows
        ' load an icon; User Files gets none and keeps ImageIndex -1.
        Registry.ClassesRoot.CreateSubKey("CLSID\" & Computer & "\DefaultIcon").SetValue("", Fixture & ",0")
        Registry.ClassesRoot.CreateSubKey("CLSID\" & RecycleBin & "\DefaultIcon").SetValue("Full", Fixture & ",0")
        Registry.LocalMachine.CreateSubKey(ShellIcons).SetValue("3", Fixture & ",0")
        Using main As New frmMain
            Dim screen As frmSystem = OpenScreen(Of frmSystem)(main, main.llSysIcon)
            Assert.Equal(-1, Row(screen, "User Files").ImageIndex)
            ' The answer must be queued before the click, because the Change Icon dialog is modal
            ' and the click does not return until the timer presses OK.
            Dim pick As Action(Of String) = Sub(text)
                                                Row(screen, text)
                                                Answer(PickIcon(1))
                                                screen.btnChange.PerformClick()
                                            End Sub
            pick("Computer")
            pick("Recycle Bin (full)")
            pick("Folder (closed)")
            ' One change lands in three places: the default value of Computer's override
            ' DefaultIcon, the Full value of the Recycle Bin's override, and value 3 in Shell
            ' Icons.
            Assert.Equal(Fixture & ",1", Value(Registry.CurrentUser, CustomCLSID & Computer & "\DefaultIcon"))
            Assert.Equal(Fixture & ",1", Value(Registry.CurrentUser, CustomCLSID & RecycleBin & "\DefaultIcon", "Full"))
            Assert.Equal(Fixture & ",1", Value(Registry.LocalMachine, ShellIcons, "3"))
            Assert.True(Row(screen, "Computer").ImageIndex >= 0)

            ' Restore opens no dialog; it removes Computer's whole DefaultIcon key but only the
            ' Full value for the Recycle Bin and value 3 under Shell Icons.
            For Each text As String In {"Computer", "Recycle Bin (full)", "Folder (closed)"}
                Row(screen, text)
                screen.btnRestore.PerformClick()
            Next
            Assert.Null(Registry.CurrentUser.OpenSubKey(CustomCLSID & Computer & "\DefaultIcon"))
            Assert.Null(Value(Registry.CurrentUser, CustomCLSID & RecycleBin & "\DefaultIcon", "Full"))
            Assert.Null(Value(Registry.LocalMachine, ShellIcons, "3"))
        End Using
    End Sub

    <Fact>
    Public Sub RenamesAndRestoresNames()
        Using main As New frmMain
            Dim screen As frmSystem = OpenScreen(Of frmSystem)(main, main.llSysIcon)
            Row(screen, "Folder (open)")
            ' Rename stays disabled while Folder (open) is selected and works once Computer is
            ' selected.
            Assert.False(screen.btnRename.Enabled)
            Dim computerRow As ListViewItem = Row(screen, "Computer")
            Dim asked As String = Nothing
            ' The dialog's text box starts with the row's caption; OK puts the new name in the
            ' row's second column and in the default value of the CLSID key under
            ' Software\Classes.
            Answer(Function(dialog)
                       Dim box As TextBox = AllControls(dialog).OfType(Of TextBox).Single
                       asked = box.Text
                       box.Text = "My PC"
                       Return "OK"
                   End Function)
            screen.btnRename.PerformClick()
            Assert.Equal("Computer", asked)
            Assert.Equal("My PC", computerRow.SubItems(1).Text)
            Assert.Equal("My PC", Value(Registry.CurrentUser, "Software\Classes\CLSID\" & Computer))

            ' Cancel leaves the earlier name in place, and the check reads the Explorer\CLSID key,
            ' so the name was written there as well as under Software\Classes.
            Answer(Function(dialog) "Cancel")
            screen.btnRename.PerformClick()
            Assert.Equal("My PC", Value(Registry.CurrentUser, CustomCLSID & Computer))

            ' Restore name blanks the second column and leaves an empty default value under
            ' Software\Classes instead of deleting that key.
            screen.btnRestoreName.PerformClick()
            Assert.Equal("", computerRow.SubItems(1).Text)
            Assert.Equal("", Value(Registry.CurrentUser, "Software\Classes\CLSID\" & Computer))
        End Using
    End Sub

    <Fact>
    Public Sub SaveAndDelSystemIconRouteByTheirIDs()
        ' An index without a CLSID goes to Shell Icons, a CLSID goes to its override DefaultIcon;
        ' the third call, which passes both, changes neither value checked below.
        saveSystemIcon("", "", "4", "", "a.dll", "1")
        saveSystemIcon("", Computer, "", "", "b.dll", "2")
        saveSystemIcon("", Computer, "4", "", "c.dll", "3")
        Assert.Equal("a.dll,1", Value(Registry.LocalMachine, ShellIcons, "4"))
        Assert.Equal("b.dll,2", Value(Registry.CurrentUser, CustomCLSID & Computer & "\DefaultIcon"))

        ' A state whose value the default mirrors takes the default along, and leaves it a fixed one.
        saveSystemIcon("", RecycleBin, "", "Empty", "d.dll", "4")
        saveSystemIcon("", RecycleBin, "", "Full", "e.dll", "5")
        Assert.Equal("d.dll,4", Value(Registry.CurrentUser, CustomCLSID & RecycleBin & "\DefaultIcon"))
        ' Deleting the Empty state does not remove the default value but sets it to a fixed path,
        ' and the Full value stays untouched.
        delSystemIcon(RecycleBin, "", "Empty")
        Assert.Equal("shell32.dll,31", Value(Registry.CurrentUser, CustomCLSID & RecycleBin & "\DefaultIcon"))
        Assert.Equal("e.dll,5", Value(Registry.CurrentUser, CustomCLSID & RecycleBin & "\DefaultIcon", "Full"))

        ' With a custom name set only DefaultIcon goes.
        SaveSystemIconName(Computer, "My PC")
        delSystemIcon(Computer, "", "")
        ' An index with no CLSID deletes the Shell Icons value.
        delSystemIcon("", "4", "")
        Assert.Equal("My PC", Value(Registry.CurrentUser, CustomCLSID & Computer))
        Assert.Null(Registry.CurrentUser.OpenSubKey(CustomCLSID & Computer & "\DefaultIcon"))
        Assert.Null(Value(Registry.LocalMachine, ShellIcons, "4"))
    End Sub

    <Fact>
    Public Sub DelSystemIconNameKeepsThreeClassesKeys()
        ' After both deletes the Recycle Bin keeps its Software\Classes key with an empty default,
        ' while User Files loses its key there and under Explorer\CLSID.
        SaveSystemIconName(RecycleBin, "Bin")
        SaveSystemIconName(UserFiles, "Files")
        DelSystemIconName(RecycleBin)
        DelSystemIconName(UserFiles)
        Assert.Equal("", Value(Registry.CurrentUser, "Software\Classes\CLSID\" & RecycleBin))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Classes\CLSID\" & UserFiles))
        Assert.Null(Registry.CurrentUser.OpenSubKey(CustomCLSID & UserFiles))
    End Sub
End Class
