''' <summary>
''' Wraps three system helpers built on the shell, the process list and WMI. RefreshDesktop sends a
''' shell association-changed notice so Explorer redraws icons. killExplorer ends every process
''' named EXPLORER and ignores any process that fails to stop. GetDriveType asks WMI for a logical
''' disk and maps its numeric drive type onto the DriveType enum.
''' </summary>
Module Module1
    Private Declare Function SHChangeNotify Lib "Shell32.dll" (ByVal wEventID As Integer, ByVal uFlags As Integer, ByVal dwItem1 As Integer, ByVal dwItem2 As Integer) As Integer
    Public folderPath As String

    Public Enum SHCN_EventIDs
        SHCNE_ALLEVENTS = &H7FFFFFFF
        SHCNE_INTERRUPT = &H80000000
        SHCNE_RENAMEITEM = &H1
        SHCNE_CREATE = &H2
        SHCNE_DELETE = &H4
        SHCNE_MKDIR = &H8
        SHCNE_RMDIR = &H10
        SHCNE_MEDIAINSERTED = &H20
        SHCNE_MEDIAREMOVED = &H40
        SHCNE_DRIVEREMOVED = &H80
        SHCNE_DRIVEADD = &H100
        SHCNE_NETSHARE = &H200
        SHCNE_NETUNSHARE = &H400
        SHCNE_ATTRIBUTES = &H800
        SHCNE_UPDATEDIR = &H1000
        SHCNE_UPDATEITEM = &H2000
        SHCNE_SERVERDISCONNECT = &H4000
        SHCNE_UPDATEIMAGE = &H8000
        SHCNE_DRIVEADDGUI = &H10000
        SHCNE_RENAMEFOLDER = &H20000
        SHCNE_FREESPACE = &H40000
        SHCNE_EXTENDED_EVENT = &H4000000
        SHCNE_ASSOCCHANGED = &H8000000
        SHCNE_DISKEVENTS = &H2381F
        SHCNE_GLOBALEVENTS = &HC0581E0
    End Enum

    Public Enum SHCN_ItemFlags
        SHCNF_IDLIST = &H0
        SHCNF_PATHA = &H1
        SHCNF_PRINTERA = &H2
        SHCNF_DWORD = &H3
        SHCNF_PATH = &H5
        SHCNF_PRINTER = &H6
        SHCNF_PATHW = &H5
        SHCNF_PRINTERW = &H6
        SHCNF_TYPE = &HFF
        SHCNF_FLUSH = &H1000
        SHCNF_FLUSHNOWAIT = &H2000
    End Enum

    Sub RefreshDesktop()
        ' The association-changed event with null item pointers makes the shell reload icons, and
        ' FLUSHNOWAIT returns without waiting for the shell to finish.
        SHChangeNotify(SHCN_EventIDs.SHCNE_ASSOCCHANGED, SHCN_ItemFlags.SHCNF_FLUSHNOWAIT, 0, 0)
    End Sub

    Public Sub killExplorer()
        Dim EXPLORER As System.Diagnostics.Process
        For Each EXPLORER In System.Diagnostics.Process.GetProcessesByName("EXPLORER")
            ' Each Kill is guarded, so a process that already exited or refuses access does not
            ' stop the loop.
            Try
                EXPLORER.Kill()
            Catch
            End Try
        Next
    End Sub

    Public Enum DriveType
        NoRootDirectory = 1
        RemoveableDisk = 2
        LocalDisk = 3
        NetworkDrive = 4
        CompactDisk = 5
        RamDisk = 6
        Unknown = 0
    End Enum

    Public Function GetDriveType(ByVal strDrive As String) As DriveType
        ' "C:\" becomes Win32_LogicalDisk='C:'; a string shorter than two characters throws here.
        strDrive = "Win32_LogicalDisk='" & strDrive.Substring(0, 2) & "'"
        Dim Disk As New System.Management.ManagementObject(strDrive)
        ' The numeric text goes straight into Enum.Parse, so "3" becomes LocalDisk.
        Return System.Enum.Parse(GetType(DriveType), Disk("DriveType").ToString)
    End Function

End Module
