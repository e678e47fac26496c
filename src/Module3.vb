Imports Microsoft.Win32

Module Module3

    Property DesktopIconCache() As Integer
        Get
            Using regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer")
                ' A missing value gives "", and CInt("") throws. A missing key throws as well.
                Return CInt(regKey.GetValue("Max Cached Icons", ""))
            End Using
        End Get
        Set(ByVal value As Integer)
            Using regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer", True)
                ' An Integer is stored as a DWORD.
                regKey.SetValue("Max Cached Icons", value)
            End Using
        End Set
    End Property

    Public Sub RestoreIconThumbnail()
        Try
            ' The .ico entries are reset to fixed values, and missing keys are created. The first
            ' key that cannot be written silently stops the remaining writes.
            Dim regKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(".ico")
            regKey.SetValue("", "icofile")
            regKey = Registry.ClassesRoot.CreateSubKey("icofile")
            regKey.SetValue("", "Icon")
            regKey = Registry.ClassesRoot.CreateSubKey("icofile\DefaultIcon")
            regKey.SetValue("", "%1")
            regKey = Registry.ClassesRoot.CreateSubKey("icofile\Shell")
            regKey.SetValue("", "open")
        Catch
        End Try
    End Sub

End Module
