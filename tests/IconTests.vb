Imports VMPCL

Public Class IconTests
    Inherits RegistryTest

    ''' <summary>
    ''' Cases cover a negative index, a comma inside the path (only the last comma splits), a path
    ''' with no index that yields "0", and a quoted path whose quotes are dropped.
    ''' </summary>
    <Fact>
    Public Sub SplitPathIndexSplitsAtTheLastComma()
        Assert.Equal({"C:\x.dll", "-5"}, MyClsIcon.splitPathIndex("C:\x.dll,-5"))
        Assert.Equal({"C:\a,b.dll", "2"}, MyClsIcon.splitPathIndex("C:\a,b.dll,2"))
        Assert.Equal({"C:\x.ico", "0"}, MyClsIcon.splitPathIndex("C:\x.ico"))
        Assert.Equal({"C:\a b.dll", "3"}, MyClsIcon.splitPathIndex("""C:\a b.dll"",3"))
    End Sub

    <Fact>
    Public Sub ExtractIconsReadsIcoFilesAndIconGroups()
        Dim ico As String = IO.Path.Combine(IO.Path.GetDirectoryName(Fixture), "red.ico")
        Assert.Equal(Color.Red.ToArgb, MyClsIcon.ExtractIcons(ico, 0).ToBitmap.GetPixel(8, 8).ToArgb)
        Assert.Null(MyClsIcon.ExtractIcons(ico, 1))
        ' Group 101 holds a red 16x16 icon, group 102 a blue 32x32 one.
        Assert.Equal(16, MyClsIcon.ExtractIcons(Fixture, 0).Width)
        Assert.Equal(Color.Blue.ToArgb, MyClsIcon.ExtractIcons(Fixture, 1).ToBitmap.GetPixel(8, 8).ToArgb)
        Assert.Equal(32, MyClsIcon.ExtractIcons(Fixture, -102).Width)
        ' An index or ID past the two groups, and a missing file, each give Nothing rather than
        ' throwing.
        Assert.Null(MyClsIcon.ExtractIcons(Fixture, 2))
        Assert.Null(MyClsIcon.ExtractIcons(Fixture, -103))
        Assert.Null(MyClsIcon.ExtractIcons(Fixture & ".missing", 0))
        ' With False as the third argument, the 32x32 group at index 1 comes back sized 16x16.
        Assert.Equal(New Size(16, 16), MyClsIcon.GetIconFromFilename(Fixture, 1, False).Size)
    End Sub

    <Fact>
    Public Sub GetResourceStringFromFileReadsTheStringTable()
        ' The path uses an environment variable and a forward slash, which the lookup must expand;
        ' an absent string ID or a missing file gives an empty string, not an exception.
        Environment.SetEnvironmentVariable("ICONMANAGER_FIXTURE", IO.Path.GetDirectoryName(Fixture))
        Assert.Equal("Compressed (zipped) Folder", GetResourceStringFromFile.GetResourceStringFromFile("%ICONMANAGER_FIXTURE%/fixture.dll", 10195))
        Assert.Equal("Second string", GetResourceStringFromFile.GetResourceStringFromFile(Fixture, 10196))
        Assert.Equal("", GetResourceStringFromFile.GetResourceStringFromFile(Fixture, 10197))
        Assert.Equal("", GetResourceStringFromFile.GetResourceStringFromFile(Fixture & ".missing", 10195))
    End Sub
End Class
