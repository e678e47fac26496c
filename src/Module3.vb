Imports Microsoft.Win32

Module Module3

    Property DesktopIconCache() As Integer
        Get
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer")
            ' A missing value gives "", and CInt("") throws. A missing key throws as well.
            Return CInt(regKey.GetValue("Max Cached Icons", ""))
        End Get
        Set(ByVal value As Integer)
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer", True)
            ' An Integer is stored as a DWORD.
            regKey.SetValue("Max Cached Icons", value)
        End Set
    End Property

    Public Sub RestoreIconThumbnail()
        Try
            ' The .ico entries are reset to fixed values. The first key that cannot be opened
            ' silently stops the remaining writes.
            Dim regKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(".ico", True)
            regKey.SetValue("", "icofile")
            regKey = Registry.ClassesRoot.OpenSubKey("icofile", True)
            regKey.SetValue("", "Icon")
            regKey = Registry.ClassesRoot.OpenSubKey("icofile\DefaultIcon", True)
            regKey.SetValue("", "%1")
            regKey = Registry.ClassesRoot.OpenSubKey("icofile\Shell", True)
            regKey.SetValue("", "open")
        Catch
        End Try
    End Sub

End Module
