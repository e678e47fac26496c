' The main MDI window runs startup checks before anything is shown: the Windows version, whether
' another copy is running, the registration state and the password. It closes the process if any
' of these fail. After it loads, it keeps at most one child form per tool and opens the tweak form
' first. Each link click either creates its child form, if the form is missing or was closed, or
' brings the open one forward. Each click then writes a matching description into the status item.
Option Strict On
Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Imports DevComponents.DotNetBar

Public Class frmMain

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitRegisterPWD()
    End Sub

#End Region

#Region " Registration "

    ''' <summary>
    ''' This runs from the constructor right after InitializeComponent, so the checks finish before
    ''' Load fires. Each End stops the whole process at once, so the form is never shown.
    ''' </summary>
    Private Sub InitRegisterPWD()
        'Determine if the right windows version accessing to the application
        If VMPCL.DetectWindowsVersion.WindowsVersionOK = False Then
            End
        End If
        ' The title is built before the instance check because the "is running" message reuses
        ' Me.Text.
        Text = My.Application.Info.ProductName & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        If VMPCL.InstanceRunning.prevInstance = True Then
            MessageBox.Show(Me.Text & " is running!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If
        Try
            Dim ret As String
            'Did The user already registar or have registration key = to registration key in file
            ret = VMPCL.MyClsDetermineRegister.DetermineRegistered
            ' "Registered" continues silently and "Expired" exits. Any other result is put into
            ' the title as a day count, so "14" gives "(Unregistered - 14 days left)".
            Select Case ret
                Case "Registered"
                Case "Expired"
                    End
                Case Else
                    Me.Text &= " (Unregistered - " & ret & " days left)"
            End Select
            ' The password check runs only once the registration step has let startup continue. A
            ' False result exits.
            If VMPCL.DeterminePassword.DeterminePWD = False Then
                End
            End If
        Catch ex As Exception
            ' Any exception from these checks is shown in a message box, and then the application
            ' exits instead of opening.
            MessageBox.Show(ex.Message)
            End
        End Try
    End Sub

#End Region

#Region " Variable "
    ''' <summary>
    ''' One field per tool form. Each handler below recreates its form when the field is Nothing or
    ''' disposed, and otherwise activates the existing instance.
    ''' </summary>
    Private WithEvents objFrmSystem As frmSystem
    Private WithEvents objFrmCustomExplorer As frmCustomExplorer
    Private WithEvents objFrmRepair As frmRepair
    Private WithEvents objFrmTweak As frmTweak
    Private WithEvents objFrmFileType As frmFileType
#End Region

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tweak form is opened at load, so the first lnkTweakIcon click activates it rather
        ' than creating a second copy.
        objFrmTweak = New frmTweak
        objFrmTweak.MdiParent = Me
        objFrmTweak.Show()
        BIStatus.Text = "Tweaks system icons on desktop and Explorer"
    End Sub

    Private Sub lnkTweakIcon_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTweakIcon.LinkClicked
        ' IsDisposed covers a child the user has closed: the field still holds the closed form,
        ' which cannot be shown again, so a new one is built.
        If objFrmTweak Is Nothing OrElse objFrmTweak.IsDisposed Then
            objFrmTweak = New frmTweak
            objFrmTweak.MdiParent = Me
            objFrmTweak.Show()
        Else
            objFrmTweak.Activate()
        End If
        BIStatus.Text = "Tweaks system icons on desktop and Explorer"
    End Sub

    Private Sub llSysIcon_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSysIcon.LinkClicked
        If objFrmSystem Is Nothing OrElse objFrmSystem.IsDisposed Then
            objFrmSystem = New frmSystem
            objFrmSystem.MdiParent = Me
            objFrmSystem.Show()
        Else
            objFrmSystem.Activate()
        End If
        BIStatus.Text = "Changes system icons"
    End Sub

    Private Sub llCusExplorer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCusExplorer.LinkClicked
        If objFrmCustomExplorer Is Nothing OrElse objFrmCustomExplorer.IsDisposed Then
            objFrmCustomExplorer = New frmCustomExplorer
            objFrmCustomExplorer.MdiParent = Me
            objFrmCustomExplorer.Show()
        Else
            objFrmCustomExplorer.Activate()
        End If
        BIStatus.Text = "Changes the icons shown explorer"
    End Sub

    Private Sub llFileType_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llFileType.LinkClicked
        If objFrmFileType Is Nothing OrElse objFrmFileType.IsDisposed Then
            ' The wait cursor stays up while this form is constructed and shown, and is reset once
            ' Show returns.
            Cursor = Cursors.WaitCursor
            objFrmFileType = New frmFileType
            objFrmFileType.MdiParent = Me
            objFrmFileType.Show()
            Cursor = Cursors.Default
        Else
            objFrmFileType.Activate()
        End If
        BIStatus.Text = "Changes the icons for some files type"
    End Sub

    Private Sub llRepair_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRepair.LinkClicked
        If objFrmRepair Is Nothing OrElse objFrmRepair.IsDisposed Then
            Cursor = Cursors.WaitCursor
            objFrmRepair = New frmRepair
            objFrmRepair.MdiParent = Me
            objFrmRepair.Show()
            Cursor = Cursors.Default
        Else
            objFrmRepair.Activate()
        End If
        BIStatus.Text = "Repairs system icons"
    End Sub

End Class
