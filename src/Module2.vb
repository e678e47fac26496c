Imports Microsoft.Win32

''' <summary>
''' Writes under HKLM need administrator rights. The current-user CLSID branches do not.
''' </summary>
Module Module2

    ''' <summary>
    ''' This field is shared by every routine here and reassigned on each call, so it never carries
    ''' a key across calls.
    ''' </summary>
    Private objRK As RegistryKey, eachItem As String

    ' Mục đích		: Lấy thông tin về default icon của System Icon theo ID (ở LOCAL_MACHINE)
    ' Tham số		: IconID - ID của Icon có dạng shell32.dll,##
    ' Giá trị trả về: Đường dẫn & chỉ số của Icon, nếu lỗi hoặc không tìm thấy thì trả về thuộc tính null
    Function getShellIconInfo(ByVal IconID As String) As String()
        Try
            objRK = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Icons")
            ' Value names are compared exactly. A missing key throws here, and the handler turns
            ' that into Nothing.
            For Each eachItem In objRK.GetValueNames
                If eachItem = IconID Then
                    ' Environment variables are expanded before splitPathIndex sees the text, so
                    ' %SystemRoot% arrives as a full path.
                    Return VMPCL.MyClsIcon.splitPathIndex(System.Environment.ExpandEnvironmentVariables(objRK.GetValue(eachItem, "")))
                End If
            Next
        Catch
        End Try
        Return Nothing
    End Function

    ' Mục đích		: Lấy thông tin về default icon của System Icon theo ID (ở CURRENT_USER/Software/Microsoft)
    ' Tham số		: 
    '   valueName	: Tên phần Default Icon của System Icon
    '   classID		: Mã GUID
    ' Giá trị trả về: Đường dẫn & chỉ số của Icon, nếu lỗi hoặc không tìm thấy thì trả về thuộc tính null
    Function getCUCLSIDInfo(ByVal valueName As String, ByVal classID As String) As String()
        Try
            objRK = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & classID & "\DefaultIcon")
            ' A missing key throws and a missing value compares equal to "", so both end in
            ' Nothing.
            If objRK.GetValue(valueName) <> "" Then
                Return VMPCL.MyClsIcon.splitPathIndex(System.Environment.ExpandEnvironmentVariables(objRK.GetValue(valueName, "")))
            End If
        Catch
        End Try
        Return Nothing
    End Function
    Public Function GetCUCLSIDName(ByVal classID As String) As String
        Try
            ' CreateSubKey makes the key when it is absent, so asking for a name also leaves an
            ' empty class key behind.
            Return Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & classID).GetValue("")
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ' Mục đích		: Lấy thông tin về default icon của ổ đĩa
    Public Function getDefaultDriveIconInfo(ByVal driveName As String) As String()
        ' Unlike the registry readers, this path is returned unexpanded.
        Dim iconInfo(1) As String
        iconInfo(0) = "%SystemRoot%\System32\imageres.dll"
        ' A type outside the listed cases leaves iconInfo(1) as Nothing.
        Select Case GetDriveType(driveName)
            Case DriveType.Unknown
                iconInfo(1) = "0"
            Case DriveType.NoRootDirectory
                iconInfo(1) = "26"
            Case DriveType.RemoveableDisk
                If CStr(driveName.Chars(0)).ToUpper = "A" Then
                    iconInfo(1) = "22"
                Else
                    iconInfo(1) = "36"
                End If
            Case DriveType.LocalDisk
                iconInfo(1) = "26"
            Case DriveType.NetworkDrive
                iconInfo(1) = "27"
            Case DriveType.CompactDisk
                iconInfo(1) = "31"
            Case DriveType.RamDisk
                iconInfo(1) = "28"
        End Select
        Return iconInfo
    End Function

    ' Mục đích		: Ghi thông tin về Icon mới của System Icon
    ' Tham số		: 
    '   className	: Mã GUID
    '   shellID		: ID Loại tên dạng shell32.dll,##
    '   valueName	: Tên phần Default Icon của System Icon có dạng ("", "Empty", "Full")
    '   iconFile	: Đường dẫn file chứa icon
    '   iconIndex	: Vị trí của icon trong file
    Sub saveSystemIcon(ByVal Name As String, ByVal className As String, ByVal shellID As String, ByVal valueName As String, ByVal iconFile As String, ByVal iconIndex As String)
        ' An empty valueName routes by which ID is set. shellID alone writes the machine-wide
        ' Shell Icons entry, and className alone writes the user's DefaultIcon default. When both
        ' or neither are set, nothing is written.
        If valueName = "" Then
            If className = "" And shellID <> "" Then                                                                            ' Lưu shellIcon
                objRK = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Icons")
                ' The value is stored as "file,index". For example, "C:\x.dll" with "5" is stored
                ' as "C:\x.dll,5".
                objRK.SetValue(shellID, iconFile & "," & iconIndex)
            ElseIf shellID = "" And className <> "" Then                                                                        ' Lưu CUClass
                objRK = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className & "\DefaultIcon")
                objRK.SetValue(valueName, iconFile & "," & iconIndex)
            End If
        Else
            objRK = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className & "\DefaultIcon")     ' Lưu ICLSID
            ' When the default value currently matches this state's value, the default is changed
            ' with it so the two stay in step.
            If objRK.GetValue("") = objRK.GetValue(valueName) Then
                objRK.SetValue("", iconFile & "," & iconIndex)
            End If
            objRK.SetValue(valueName, iconFile & "," & iconIndex)
        End If
    End Sub

    ' Mục đích		: Xóa thông tin về Icon tùy chỉnh của System Icon
    ' Tham số		: 
    '   className	: Mã GUID
    '   shellID		: ID Loại tên dạng shell32.dll,##
    '   valueName	: Tên phần Default Icon của System Icon có dạng ("", "Empty", "Full")
    Sub delSystemIcon(ByVal className As String, ByVal shellID As String, ByVal valueName As String)
        ' Any failure, including a missing key or value, is swallowed.
        Try
            If valueName = "" Then
                If className = "" And shellID <> "" Then
                    objRK = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Icons", True)
                    objRK.DeleteValue(shellID)
                ElseIf className <> "" And shellID = "" Then
                    objRK = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className)
                    If objRK IsNot Nothing Then
                        ' Without a custom name the whole class key is removed. With a name set,
                        ' only DefaultIcon goes so the name survives.
                        If objRK.GetValue("", "") = "" Then
                            Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className)
                        ElseIf Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className & "\DefaultIcon") IsNot Nothing Then
                            Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className & "\DefaultIcon")
                        End If
                    End If
                End If
            Else
                objRK = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className & "\DefaultIcon")
                ' A default that mirrors the state being removed is reset to a fixed shell32 entry
                ' before the state value is deleted.
                If objRK.GetValue("") = objRK.GetValue(valueName) Then
                    If valueName = "Empty" Then
                        objRK.SetValue("", "shell32.dll,31")
                    Else
                        objRK.SetValue("", "shell32.dll,32")
                    End If
                End If
                objRK.DeleteValue(valueName)
            End If
        Catch
        End Try
    End Sub

    Public Sub DelSystemIconName(ByVal className As String)
        ' While DefaultIcon exists, only the name is blanked so the custom icon survives.
        ' Otherwise the whole key is removed.
        If Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className & "\DefaultIcon") IsNot Nothing Then
            Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className, True).SetValue("", "")
        ElseIf Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className) IsNot Nothing Then
            Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className)
        End If
        If Registry.CurrentUser.OpenSubKey("Software\Classes\CLSID\" & className) IsNot Nothing Then
            ' These three class IDs keep their Classes key and only have the name blanked. Any
            ' other ID loses the key entirely.
            If className <> "{20D04FE0-3AEA-1069-A2D8-08002B30309D}" AndAlso className <> "{208D2C60-3AEA-1069-A2D7-08002B30309D}" AndAlso className <> "{645FF040-5081-101B-9F08-00AA002F954E}" Then
                Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\CLSID\" & className)
            Else
                objRK = Registry.CurrentUser.OpenSubKey("Software\Classes\CLSID\" & className, True)
                objRK.SetValue("", "")
            End If
        End If
    End Sub

    Public Sub SaveSystemIconName(ByVal className As String, ByVal rename As String)
        ' The name is written to both the Explorer CLSID key and Classes\CLSID. DelSystemIconName
        ' clears both.
        objRK = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\CLSID\" & className)
        objRK.SetValue("", rename)
        objRK = Registry.CurrentUser.CreateSubKey("Software\Classes\CLSID\" & className)
        objRK.SetValue("", rename)
    End Sub

    ' Mục đích		: Lấy thông tin về icon tùy chỉnh của ổ đĩa (Drive Custom).
    ' Tham số		: DriveName - Tên ổ đĩa cần lấy (C:\, D:\, ...)
    ' Giá trị trả về: Đường dẫn & chỉ số của Icon, nếu lỗi hoặc không tìm thấy thì trả về thuộc tính null
    Function getDriveIconInfo(ByVal DriveName As String) As String()
        Try
            ' Only the first character keys the entry, so "C:\" and "C" address the same drive.
            objRK = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons\" & DriveName.Chars(0) & "\DefaultIcon")
            If Not objRK Is Nothing Then
                If objRK.GetValue("") <> "" Then
                    Return VMPCL.MyClsIcon.splitPathIndex(System.Environment.ExpandEnvironmentVariables(objRK.GetValue("", "")))
                End If
            End If
        Catch
        End Try
        Return Nothing
    End Function

    ' Mục đích		: Ghi thông tin về icon tùy chỉnh của ổ đĩa
    ' Tham số		:
    '   Name		: Tên ổ đĩa
    '   iconFile	: Đường dẫn file chứa icon
    '   iconIndex	: Vị trí của icon trong file
    Sub saveCustomDrive(ByVal Name As String, ByVal iconFile As String, ByVal iconIndex As String)
        Try
            objRK = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons\" & Name.Chars(0) & "\DefaultIcon", True)
        Catch
            objRK = Nothing
        End Try
        ' OpenSubKey returns Nothing for a missing key, so the key is created and then opened for
        ' writing.
        If objRK Is Nothing Then
            Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons\" & Name.Chars(0) & "\DefaultIcon").Close()
            objRK = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons\" & Name.Chars(0) & "\DefaultIcon", True)
        End If
        objRK.SetValue("", iconFile & "," & iconIndex)
    End Sub

    ' Mục đích		: Xóa icon tùy chỉnh của ổ đĩa
    ' Tham số		: Name - Tên ổ đĩa cần xóa
    Sub delCustomDrive(ByVal name As String)
        Try
            ' This removes the drive letter's whole subtree, not just DefaultIcon. A missing key
            ' is ignored.
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons\" & name.Chars(0))
        Catch
        End Try
    End Sub

    ' Mục đích		: Xóa icon tùy chỉnh của tất cả ổ đĩa và trả về icon mặc định
    Sub delAllCustomDrive()
        Try
            ' Every drive's custom icon goes at once. Failures, including lack of rights, are
            ' silently ignored.
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\DriveIcons")
        Catch
        End Try
    End Sub

End Module
