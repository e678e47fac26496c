' Lists every registered file extension whose type has a loadable DefaultIcon. Each item shows the
' extension, its friendly type name, the icon string, the type key and any backed-up "OldDefault"
' value. ChangeIcon, BackupDefaultIcon and DeleteOldDefault edit the same DefaultIcon key.
' GetFileType marks an item red when a backup exists that differs from the current icon. For that
' marking to mean anything, BackupDefaultIcon must store the old value before ChangeIcon
' overwrites it, and DeleteOldDefault removes the marker.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.IO

Module Module5
    Public Sub GetFileType(ByVal ListViewName As ListView, ByVal ImageListName As ImageList)
        Dim ValueBuffer(4) As String
        Dim subKey As RegistryKey
        Dim DefaultValue As String
        Dim DefaultIcon As String
        Dim Icon As Icon
        Dim ListItem As ListViewItem
        Dim LocalOldDefault As String
        For Each keyName As String In Registry.ClassesRoot.GetSubKeyNames
            ' Only extension keys are considered, and the type keys they point to are skipped
            ' here.
            If keyName.StartsWith(".") Then
                subKey = Registry.ClassesRoot.OpenSubKey(keyName)
                ' The extension key's default value names its file type key, and an empty one
                ' drops the extension.
                DefaultValue = subKey.GetValue("", "").ToString
                subKey.Close()
                If DefaultValue <> "" Then
                    Try
                        ' A missing DefaultIcon key throws inside the Try, so that extension is
                        ' skipped silently. The same happens for any error in GetString or icon
                        ' extraction.
                        DefaultIcon = Environment.ExpandEnvironmentVariables(Registry.ClassesRoot _
                                    .OpenSubKey(DefaultValue & "\DefaultIcon").GetValue("", "").ToString)
                        LocalOldDefault = Environment.ExpandEnvironmentVariables(Registry.ClassesRoot _
                                        .OpenSubKey(DefaultValue & "\DefaultIcon").GetValue("OldDefault", "").ToString)
                        If DefaultIcon <> "" Then
                            ' Element 0 is passed as the file and element 1, through CInt, as the
                            ' icon index. A non-numeric index throws and skips the extension.
                            Icon = VMPCL.MyClsIcon.ExtractIcons(VMPCL.MyClsIcon.splitPathIndex(DefaultIcon)(0), CInt(VMPCL.MyClsIcon.splitPathIndex(DefaultIcon)(1)))
                            If Icon IsNot Nothing Then
                                ValueBuffer(0) = keyName
                                ValueBuffer(1) = GetString(DefaultValue)
                                ValueBuffer(2) = DefaultIcon
                                ValueBuffer(3) = DefaultValue
                                ValueBuffer(4) = LocalOldDefault

                                ListItem = New ListViewItem(ValueBuffer)
                                ImageListName.Images.Add(Icon)
                                ListItem.ImageIndex = ImageListName.Images.Count - 1
                                ' Red needs both a backup and a case-insensitive difference. For
                                ' example, "a.dll,1" against "A.DLL,1" stays uncoloured.
                                If Not ValueBuffer(4) = "" Then
                                    If Not Environment.ExpandEnvironmentVariables(ValueBuffer(2)).ToLower = Environment.ExpandEnvironmentVariables(ValueBuffer(4)).ToLower Then
                                        ListItem.ForeColor = Color.Red
                                    End If
                                End If
                                ListViewName.Items.Add(ListItem)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If

        Next keyName
    End Sub

    Public Function GetString(ByVal FileType As String) As String
        Dim FriendlyName As String
        Dim SubKey As RegistryKey
        Dim IndexSpecified As Integer
        SubKey = Registry.ClassesRoot.OpenSubKey(FileType)
        FriendlyName = SubKey.GetValue("FriendlyTypeName", "").ToString
        If FriendlyName <> "" Then
            Dim ResourceString As String = ""
            If FriendlyName.StartsWith("@") Then FriendlyName = FriendlyName.Remove(0, 1)
            Dim FilenameStringResource As String
            'Check for existence of the index delimeter
            If InStr(FriendlyName, ",") > 0 Then
                FilenameStringResource = FriendlyName.Split(",")(0)
                ' Only the first two comma parts are used, and a non-numeric index throws to the
                ' caller.
                IndexSpecified = CInt(FriendlyName.Split(",")(1))
                'Use absolute index values, not negatives
                If IndexSpecified < 0 Then IndexSpecified = -IndexSpecified
            Else
                'No index delimeter
                FilenameStringResource = FriendlyName
                'Without a delimiter the index defaults to 0
                IndexSpecified = 0
            End If
            'Do we have a string resource file?
            If FilenameStringResource <> "" Then
                ' An empty result here falls through to the key's default value, the same fallback
                ' as having no FriendlyTypeName.
                ResourceString = VMPCL.GetResourceStringFromFile.GetResourceStringFromFile(FilenameStringResource, IndexSpecified)

                If ResourceString <> "" Then
                    'Return the string resource
                    Return ResourceString
                Else
                    'No string resource; return the key
                    Return SubKey.GetValue("", "").ToString
                End If
            Else
                'No string resource; return the key
                Return SubKey.GetValue("", "").ToString
            End If
        Else
            Return SubKey.GetValue("", "").ToString
        End If
    End Function

    Public Sub ChangeIcon(ByVal FileType As String, ByVal NewValue As String)
        ' Opened writable; a missing DefaultIcon key gives Nothing and the next line throws to the
        ' caller.
        Dim DefaultIconKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(FileType & "\DefaultIcon", True)
        ' It is stored as ExpandString so that %variables% in the path stay unexpanded in the
        ' registry.
        DefaultIconKey.SetValue("", NewValue, RegistryValueKind.ExpandString)
    End Sub

    Public Function BackupDefaultIcon(ByVal FileType As String, ByVal DefaultIconValue As String) As Boolean
        Try
            ' Returns True only when the write succeeds, and any failure falls through to the
            ' default False.
            Registry.ClassesRoot.OpenSubKey(FileType & "\DefaultIcon", True).SetValue("OldDefault", DefaultIconValue, RegistryValueKind.ExpandString)
            Return True
        Catch ex As Exception

        End Try
    End Function

    Public Sub DeleteOldDefault(ByVal FileType As String)
        Try
            ' DeleteValue throws when OldDefault is absent, and the Catch makes that a silent
            ' no-op.
            Registry.ClassesRoot.OpenSubKey(FileType & "\DefaultIcon", True).DeleteValue("OldDefault")
        Catch ex As Exception

        End Try
    End Sub
End Module
