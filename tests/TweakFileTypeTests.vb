Imports IconManager

Public Class TweakFileTypeTests
    Inherits RegistryTest

    ''' <summary>
    ''' Each value name here is a desktop icon's CLSID, holding 0 or 1.
    ''' </summary>
    Private Const NewStartPanel As String = Explorer & "\HideDesktopIcons\NewStartPanel"
    Private Const Computer As String = "{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
    Private Const RecycleBin As String = "{645FF040-5081-101B-9F08-00AA002F954E}"

    <Fact>
    Public Sub TweakShowsAndWritesTheDesktopIcons()
        Registry.CurrentUser.CreateSubKey(NewStartPanel).SetValue(Computer, 0)
        Registry.ClassesRoot.CreateSubKey("CLSID\" & Computer & "\DefaultIcon").SetValue("", Fixture & ",-102")
        Using main As New frmMain
            main.Show()
            Dim tweak As frmTweak = main.MdiChildren.OfType(Of frmTweak).Single
            Dim rows As List(Of ListViewItem) = tweak.livDesktopSystemIcon.Items.Cast(Of ListViewItem).ToList
            ' Only the first and third of the six rows start checked, and the seeded DefaultIcon
            ' gives the first row image 0.
            Assert.Equal({True, False, True, False, False, False}, rows.Select(Function(row) row.Checked))
            Assert.Equal(0, rows(0).ImageIndex)
            tweak.chkSelAll.Checked = True
            Assert.All(rows, Sub(row) Assert.True(row.Checked))
            tweak.chkSelAll.Checked = False
            Assert.All(rows, Sub(row) Assert.False(row.Checked))
            rows(1).Checked = True
            ' With only the second row checked, OK rewrites the panel: afterwards it holds just
            ' two values, RecycleBin and the second row's CLSID at 0, and Computer's value is
            ' gone.
            tweak.btnTweakOK.PerformClick()
        End Using
        Dim panel As RegistryKey = Registry.CurrentUser.OpenSubKey(NewStartPanel)
        Assert.Equal({RecycleBin, "{871C5380-42A0-1069-A2EA-08002B30309D}"}, panel.GetValueNames.OrderBy(Function(name) name))
        Assert.Equal(0, panel.GetValue("{871C5380-42A0-1069-A2EA-08002B30309D}"))
    End Sub

    <Fact>
    Public Sub HidingTheRecycleBinWritesOneAndHidingAnotherDeletes()
        ' With no value the Recycle Bin counts as shown; hiding it writes 1, but hiding Computer
        ' deletes its 0 value, so for Computer an absent value reads as hidden.
        Assert.True(DesktopIconShown(RecycleBin))
        Registry.CurrentUser.CreateSubKey(NewStartPanel).SetValue(Computer, 0)
        DesktopIconShown(RecycleBin) = False
        DesktopIconShown(Computer) = False
        Assert.Equal(1, Value(Registry.CurrentUser, NewStartPanel, RecycleBin))
        Assert.Null(Value(Registry.CurrentUser, NewStartPanel, Computer))
        Assert.False(DesktopIconShown(RecycleBin))
    End Sub

    ''' <summary>
    ''' Builds the ClassesRoot chain from extension to type name to DefaultIcon, with an optional
    ''' OldDefault backup value.
    ''' </summary>
    Private Shared Sub AddFileType(ByVal extension As String, ByVal type As String, ByVal icon As String, Optional ByVal oldDefault As String = Nothing)
        Registry.ClassesRoot.CreateSubKey(extension).SetValue("", type)
        Registry.ClassesRoot.CreateSubKey(type).SetValue("", type & " file")
        Dim iconKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(type & "\DefaultIcon")
        iconKey.SetValue("", icon)
        If oldDefault IsNot Nothing Then iconKey.SetValue("OldDefault", oldDefault)
    End Sub

    <Fact>
    Public Sub FileTypeChangesAndRestoresAnIcon()
        AddFileType(".zip", "zipfile", Fixture & ",0")
        ' The @path,-id form makes the second column resolve its text from the fixture's string
        ' table.
        Registry.ClassesRoot.OpenSubKey("zipfile", True).SetValue("FriendlyTypeName", "@" & Fixture & ",-10195")
        Using main As New frmMain
            Dim screen As frmFileType = OpenScreen(Of frmFileType)(main, main.llFileType)
            ' The list fills after the screen opens, so the test waits before reading it.
            WaitFor(Function() screen.livFileType.Items.Count > 0)
            Dim row As ListViewItem = screen.livFileType.Items.Cast(Of ListViewItem).Single
            Assert.Equal("Compressed (zipped) Folder", row.SubItems(1).Text)
            row.Selected = True
            ' Cancel changes nothing and reports nothing.
            Dim unanswered As Timer = Answer(Function(dialog) "Cancel", PressOK)
            screen.btnChange.PerformClick()
            unanswered.Dispose()
            Assert.NotEqual(Color.Red, row.ForeColor)
            ' A change saves the previous icon as OldDefault, writes the new one and colours the
            ' row red; a confirmation then needs OK.
            Answer(PickIcon(1), PressOK)
            screen.btnChange.PerformClick()
            Assert.Equal(Fixture & ",1", Value(Registry.ClassesRoot, "zipfile\DefaultIcon"))
            Assert.Equal(Fixture & ",0", Value(Registry.ClassesRoot, "zipfile\DefaultIcon", "OldDefault"))
            Assert.Equal(Color.Red, row.ForeColor)

            ' A second change keeps the first backup.
            Answer(PickIcon(0), PressOK)
            screen.btnChange.PerformClick()
            Answer(PickIcon(1), PressOK)
            screen.btnChange.PerformClick()
            Assert.Equal(Fixture & ",0", Value(Registry.ClassesRoot, "zipfile\DefaultIcon", "OldDefault"))

            ' Restore needs one OK, then copies OldDefault back into the default value and deletes
            ' OldDefault.
            Answer(PressOK)
            screen.btnRestore.PerformClick()
        End Using
        Assert.Equal(Fixture & ",0", Value(Registry.ClassesRoot, "zipfile\DefaultIcon"))
        Assert.Null(Value(Registry.ClassesRoot, "zipfile\DefaultIcon", "OldDefault"))
    End Sub

    <Fact>
    Public Sub GetFileTypeMarksIconsThatDifferFromTheirBackup()
        ' The second type's backup differs only in letter case, and the third points at an icon
        ' index the fixture lacks.
        AddFileType(".a", "changed", Fixture & ",1", Fixture & ",0")
        AddFileType(".b", "same", Fixture & ",1", Fixture.ToUpper & ",1")
        AddFileType(".c", "noicon", Fixture & ",5")
        Dim list As New ListView
        GetFileType(list, New ImageList)
        Dim rows As List(Of ListViewItem) = list.Items.Cast(Of ListViewItem).OrderBy(Function(row) row.Text).ToList
        ' The third type is left out of the list, and only the icon that differs from its backup,
        ' ignoring case, turns red.
        Assert.Equal({".a", ".b"}, rows.Select(Function(row) row.Text))
        Assert.Equal(Color.Red, rows(0).ForeColor)
        Assert.NotEqual(Color.Red, rows(1).ForeColor)
    End Sub
End Class
