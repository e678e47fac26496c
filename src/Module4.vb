' Reads and toggles whether each desktop system icon, keyed by the class ID in a list item's Tag,
' is shown, and loads that class's icon into an image list. The show state lives as DWord values
' under HKCU NewStartPanel. GetDesktopSystemIcons fills checkboxes and images, and
' SetDesktopSystemIcon writes the checkboxes back. Both go through the DesktopIconShown property,
' whose getter and setter swallow all registry errors.
Imports System.Drawing
Imports Microsoft.Win32

Module Module4

    ''' <summary>
    ''' Every item's Tag must hold a class ID, because a Tag of Nothing throws here uncaught. Items
    ''' whose icon can't be read keep their current ImageIndex.
    ''' </summary>
    Public Sub GetDesktopSystemIcons(ByVal ListViewName As ListView, ByVal ImageListName As ImageList)
        Dim item As ListViewItem
        Dim classIcon As Bitmap

        For Each item In ListViewName.Items
            item.Checked = DesktopIconShown(item.Tag.ToString)

            classIcon = GetClassIcon(item.Tag.ToString)

            If Not classIcon Is Nothing Then
                ImageListName.Images.Add(classIcon)
                ' The new image is the last one, so after adding a fourth image Count - 1 gives
                ' index 3.
                item.ImageIndex = ImageListName.Images.Count - 1
            End If
        Next item
    End Sub

    ''' <summary>
    ''' Shows the icon that iconInfo names ({file, index}, the file's environment variables expanded) as
    ''' the item's image, appended to the image list; with no icon the item shows none.
    ''' </summary>
    Public Sub ShowItemIcon(ByVal item As ListViewItem, ByVal ImageListName As ImageList, ByVal iconInfo() As String)
        ' iconInfo(1) must be numeric, since CInt on other text throws and nothing here catches
        ' it.
        Dim winIcon As Icon = VMPCL.MyClsIcon.ExtractIcons(Environment.ExpandEnvironmentVariables(iconInfo(0)), CInt(iconInfo(1)))
        ' Cleared before extraction so that a failed lookup leaves no earlier image on the item.
        item.ImageIndex = -1
        If winIcon IsNot Nothing Then
            ImageListName.Images.Add(winIcon)
            item.ImageIndex = ImageListName.Images.Count - 1
        End If
    End Sub

    Public Sub SetDesktopSystemIcon(ByVal ListViewName As ListView)
        Dim item As ListViewItem

        For Each item In ListViewName.Items
            DesktopIconShown(item.Tag.ToString) = item.Checked
        Next item
    End Sub

    ''' <summary>
    ''' An icon counts as shown only when its value under NewStartPanel is 0. A missing value (read
    ''' as -1), a missing key or any error reads as hidden, but for the recycle bin, which reads as
    ''' shown unless its value is set.
    ''' </summary>
    Public Property DesktopIconShown(ByVal ClassID As String) As Boolean
        Get
            Try
                ' Both sides are lowered, so the class ID matches in any letter case.
                If ClassID.ToLower = "{645FF040-5081-101B-9F08-00AA002F954E}".ToLower Then
                    ' The null-conditional keeps a missing key from throwing, and the default 0
                    ' makes an unset value count as shown for this class.
                    If Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\NewStartPanel")?.GetValue(ClassID, 0) = 0 Then
                        Return True
                    End If
                Else
                    ' With no null-conditional, a missing key throws and the Catch turns it into
                    ' hidden. A value of 1 also reads as hidden.
                    If Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\NewStartPanel").GetValue(ClassID, -1) = 0 Then
                        Return True
                    End If
                End If
            Catch ex As Exception

            End Try
            Return False
        End Get
        Set(ByVal Value As Boolean)
            Try
                If Value = True Then
                    ' CreateSubKey opens the key for writing, making it if absent, so showing
                    ' always stores 0.
                    Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\NewStartPanel") _
                        .SetValue(ClassID, 0, RegistryValueKind.DWord)
                Else
                    If ClassID.ToLower = "{645FF040-5081-101B-9F08-00AA002F954E}".ToLower Then
                        ' This class reads as shown when unset, so hiding it needs an explicit 1.
                        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\NewStartPanel") _
                            .SetValue(ClassID, 1, RegistryValueKind.DWord)
                    Else
                        ' Deleting the value makes the getter read the default -1, which is
                        ' hidden. The False argument tolerates an absent value, while an absent
                        ' key throws and is swallowed.
                        Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\HideDesktopIcons\NewStartPanel", True) _
                            .DeleteValue(ClassID, False)
                    End If
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when the key is missing, the value has no comma, or the index isn't numeric.
    ''' </summary>
    Private Function GetClassIcon(ByVal ClassID As String) As Bitmap
        Dim iconKey As RegistryKey
        Try
            iconKey = Registry.ClassesRoot.OpenSubKey("CLSID\" & ClassID & "\DefaultIcon")
            ' The default value is split on its first comma, so "file.dll,3" gives path "file.dll"
            ' and index 3. Only the path has its environment variables expanded.
            Return VMPCL.MyClsIcon.GetIconFromFilename(Environment.ExpandEnvironmentVariables(iconKey.GetValue("", "")).Split(",")(0), CShort(iconKey.GetValue("", "").split(",")(1)), False)
        Catch ex As Exception

        End Try

        Return Nothing
    End Function
End Module
