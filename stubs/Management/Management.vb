' Stand-in for WMI's System.Management, a Windows service that Mono does not implement: the
' Win32_LogicalDisk class alone, reporting this machine's drives (System.IO.DriveInfo) lettered
' from C: in the order listed, with WMI's DriveType numbers.
Imports System.IO

''' <summary>
''' A Win32_LogicalDisk instance named by its path, such as "Win32_LogicalDisk='C:'". A letter
''' with no drive has no root directory, DriveType 1.
''' </summary>
Public Class ManagementObject
    Private ReadOnly properties As New Dictionary(Of String, Object)

    Public Sub New(ByVal path As String)
        Dim name As String = path.Split("'"c)(1).ToUpperInvariant
        properties("Name") = name
        properties("DriveType") = 1
        Dim drives As DriveInfo() = DriveInfo.GetDrives
        Dim index As Integer = AscW(name(0)) - AscW("C"c)
        If index >= 0 AndAlso index < drives.Length Then properties("DriveType") = CInt(drives(index).DriveType)
    End Sub

    ''' <summary>The property's value; a property that Win32_LogicalDisk doesn't report here throws.</summary>
    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return properties(propertyName)
        End Get
    End Property
End Class

Public Class ManagementObjectCollection
    Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)

    Friend Sub New(ByVal items As IList(Of ManagementObject))
        MyBase.New(items)
    End Sub
End Class

''' <summary>The class Win32_LogicalDisk, whose instances are the drives from C: to Z:.</summary>
Public Class ManagementClass
    Public Sub New(ByVal path As String)
        If path <> "Win32_LogicalDisk" Then Throw New NotSupportedException(path)
    End Sub

    Public Function GetInstances() As ManagementObjectCollection
        Dim count As Integer = Math.Min(DriveInfo.GetDrives.Length, 24)
        Return New ManagementObjectCollection(Enumerable.Range(0, count).Select(Function(i) New ManagementObject("Win32_LogicalDisk='" & ChrW(AscW("C"c) + i) & ":'")).ToList)
    End Function
End Class
