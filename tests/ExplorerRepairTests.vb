Imports IconManager

Public Class ExplorerRepairTests
    Inherits RegistryTest

    Private Const DriveIcons As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons"
    Private Const ExplorerKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer"

    <Fact>
    Public Sub ExplorerChangesAndRestoresDriveIcons()
        ' The custom icon for C: is stored before the screen opens, so the first row already shows
        ' it as image 0.
        saveCustomDrive("C:\", Fixture, "0")
        Using main As New frmMain
            Dim screen As frmCustomExplorer = OpenScreen(Of frmCustomExplorer)(main, main.llCusExplorer)
            Dim drive As ListViewItem = screen.livDrive.Items(0)
            Assert.Equal("C:\", drive.Text)
            Assert.Equal(0, drive.ImageIndex)
            drive.Selected = True
            ' The reply is queued before the click because the Change Icon dialog is modal. It
            ' selects icon 1, which the next assertion expects as ",1".
            Answer(PickIcon(1))
            screen.btnChange.PerformClick()
            Assert.Equal(Fixture & ",1", Value(Registry.LocalMachine, DriveIcons & "\C\DefaultIcon"))

            screen.btnRestore.PerformClick()
            ' Restoring one drive deletes its whole key, and the row's image index becomes -1.
            Assert.Null(Registry.LocalMachine.OpenSubKey(DriveIcons & "\C"))
            Assert.Equal(-1, drive.ImageIndex)

            ' A second drive is customised so that Restore All has to remove the whole DriveIcons
            ' key, not only C's subkey.
            saveCustomDrive("D:\", Fixture, "0")
            screen.btnRestoreAll.PerformClick()
            Assert.Null(Registry.LocalMachine.OpenSubKey(DriveIcons))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultDriveIconsFollowTheDriveType()
        Dim expected As New Dictionary(Of IO.DriveType, String) From {
            {IO.DriveType.Unknown, "0"}, {IO.DriveType.NoRootDirectory, "26"}, {IO.DriveType.Removable, "36"}, {IO.DriveType.Fixed, "26"},
            {IO.DriveType.Network, "27"}, {IO.DriveType.CDRom, "31"}, {IO.DriveType.Ram, "28"}}
        ' The Management stub reports the first listed drive as C:, so C:'s default index follows
        ' that drive's type; a fixed drive, for example, expects "26".
        Assert.Equal({"%SystemRoot%\System32\imageres.dll", expected(IO.DriveInfo.GetDrives(0).DriveType)}, getDefaultDriveIconInfo("C:\"))
        ' A: is a floppy drive only where one is removable; here it has no drive.
        Assert.Equal("26", getDefaultDriveIconInfo("A:")(1))
    End Sub

    <Fact>
    Public Sub RepairWritesTheCacheSizeAndResetsIcoFiles()
        ' The cache size is seeded so that loading the screen shows 1024 in the box.
        Registry.LocalMachine.CreateSubKey(ExplorerKey).SetValue("Max Cached Icons", 1024)
        For Each key As String In {".ico", "icofile", "icofile\DefaultIcon", "icofile\Shell"}
            Registry.ClassesRoot.CreateSubKey(key).SetValue("", "changed")
        Next
        Dim caption As String = Nothing
        ' The reply records the message box's caption and answers OK. This tells the test whether
        ' the Finish box or the Error box was shown.
        Dim readCaption As Func(Of Form, String) = Function(dialog)
                                                       caption = dialog.Text
                                                       Return "OK"
                                                   End Function
        Using main As New frmMain
            Dim screen As frmRepair = OpenScreen(Of frmRepair)(main, main.llRepair)
            Assert.Equal(1024, screen.nudCacheSize.Value)
            screen.nudCacheSize.Value = 2048
            Answer(readCaption)
            screen.btnRepair.PerformClick()
            Assert.Equal("Finish", caption)

            ' Without the Explorer key, writing the cache size fails. The click then shows Error
            ' and leaves before the .ico reset.
            Registry.LocalMachine.DeleteSubKeyTree(ExplorerKey)
            Answer(readCaption)
            screen.btnRepair.PerformClick()
            Assert.Equal("Error", caption)
        End Using
        ' The .ico keys that were set to "changed" are back to their defaults; the first,
        ' successful click did the reset.
        Assert.Equal({"icofile", "Icon", "%1", "open"}, {".ico", "icofile", "icofile\DefaultIcon", "icofile\Shell"}.Select(Function(key) Value(Registry.ClassesRoot, key)))
    End Sub

    <Fact>
    Public Sub MissingCacheSizeThrowsAndIcoResetCreatesMissingKeys()
        Registry.LocalMachine.CreateSubKey(ExplorerKey)
        ' With the key present but no value stored, reading the cache size throws
        ' InvalidCastException. frmRepair_Load swallows that exception and keeps its own default.
        Assert.Throws(Of InvalidCastException)(Function() DesktopIconCache)
        Registry.ClassesRoot.CreateSubKey(".ico")
        Registry.ClassesRoot.CreateSubKey("icofile\Shell")
        ' Only .ico and icofile\Shell exist beforehand. The reset also writes icofile and
        ' icofile\DefaultIcon, creating the missing key.
        RestoreIconThumbnail()
        Assert.Equal({"icofile", "Icon", "%1", "open"}, {".ico", "icofile", "icofile\DefaultIcon", "icofile\Shell"}.Select(Function(key) Value(Registry.ClassesRoot, key)))
    End Sub
End Class
