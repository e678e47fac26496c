Imports System.Globalization

''' <summary>
''' The checks frmMain runs before it opens. What they store is kept under this product's key of
''' the current user.
''' </summary>
Friend Module ProductKey
    Friend Const Path As String = "Software\IconManager"
End Module

Public Class DetectWindowsVersion
    ''' <summary>
    ''' Windows NT 6.0 or later, whose imageres.dll and desktop class IDs the screens use, or Unix
    ''' under Mono, whose registry stands in for Windows' there.
    ''' </summary>
    Public Shared Function WindowsVersionOK() As Boolean
        Dim os As OperatingSystem = Environment.OSVersion
        Return os.Platform = PlatformID.Unix OrElse (os.Platform = PlatformID.Win32NT AndAlso os.Version.Major >= 6)
    End Function
End Class

Public Class InstanceRunning
    ''' <summary>True when another process of this program is already running.</summary>
    Public Shared Function prevInstance() As Boolean
        Dim current As Process = Process.GetCurrentProcess
        For Each other As Process In Process.GetProcesses
            Try
                If other.Id <> current.Id AndAlso (other.ProcessName = current.ProcessName OrElse RunsUnderMono(other, current.ProcessName & ".exe")) Then Return True
            Catch
                ' A process that ends while the list is read can't be asked for its name.
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' Mono names its own process after the program's assembly, but another one after the runtime
    ''' (mono-sgen); the program's file stands in that one's command line.
    ''' </summary>
    Private Shared Function RunsUnderMono(ByVal other As Process, ByVal program As String) As Boolean
        Dim commandLine As String = "/proc/" & other.Id & "/cmdline"
        Return other.ProcessName.StartsWith("mono") AndAlso IO.File.Exists(commandLine) AndAlso
            IO.File.ReadAllText(commandLine).Split(ChrW(0)).Any(Function(arg) IO.Path.GetFileName(arg) = program)
    End Function
End Class

Public Class MyClsDetermineRegister
    Private Const TrialDays As Integer = 30

    ''' <summary>
    ''' The days left of the trial as text, counted from the first run's stored date, or "Expired"
    ''' once they are gone. No registration key exists, so "Registered" is never returned.
    ''' </summary>
    Public Shared Function DetermineRegistered() As String
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(ProductKey.Path)
        Dim stored As Object = key.GetValue("FirstRun")
        If stored Is Nothing Then
            key.SetValue("FirstRun", Date.Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            Return CStr(TrialDays)
        End If
        ' A date that does not read, or one later than today, ends the trial as well.
        Dim firstRun As Date
        If Not Date.TryParseExact(stored.ToString, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, firstRun) OrElse firstRun > Date.Today Then
            Return "Expired"
        End If
        Dim daysLeft As Integer = TrialDays - (Date.Today - firstRun).Days
        Return If(daysLeft > 0, CStr(daysLeft), "Expired")
    End Function
End Class

Public Class DeterminePassword
    ''' <summary>
    ''' True when no password is stored; otherwise asks for it and tells whether the answer matches.
    ''' </summary>
    Public Shared Function DeterminePWD() As Boolean
        Dim stored As Object = Registry.CurrentUser.OpenSubKey(ProductKey.Path)?.GetValue("Password")
        If stored Is Nothing Then Return True
        Return InputBox("Password:", "Password") = stored.ToString
    End Function
End Class
