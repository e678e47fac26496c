Imports IconManager
Imports VMPCL

Public Class StartTests
    Inherits RegistryTest

    <Fact>
    Public Sub MainWindowShowsTrialAndTweakScreen()
        ' On an empty registry the main window opens with the tweak screen as its only MDI child,
        ' and the status bar already shows that screen's text.
        Using main As New frmMain
            main.Show()
            Assert.Equal("IconManager 1.0 (Unregistered - 30 days left)", main.Text)
            Assert.IsType(Of frmTweak)(main.MdiChildren.Single)
            Assert.Equal("Tweaks system icons on desktop and Explorer", main.BIStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TrialExpiresAfterThirtyDaysAndOnADateToCome()
        ' FirstRun is stored as yyyy-MM-dd; 29 days back still gives "1", 31 days back gives
        ' "Expired", and so does a date one day ahead.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\IconManager")
        key.SetValue("FirstRun", Date.Today.AddDays(-29).ToString("yyyy-MM-dd"))
        Assert.Equal("1", MyClsDetermineRegister.DetermineRegistered)
        key.SetValue("FirstRun", Date.Today.AddDays(-31).ToString("yyyy-MM-dd"))
        Assert.Equal("Expired", MyClsDetermineRegister.DetermineRegistered)
        key.SetValue("FirstRun", Date.Today.AddDays(1).ToString("yyyy-MM-dd"))
        Assert.Equal("Expired", MyClsDetermineRegister.DetermineRegistered)
    End Sub

    <Fact>
    Public Sub StoredPasswordIsAskedFor()
        ' With no Password value stored, DeterminePWD returns True without a dialog; once one is
        ' stored it shows a dialog with a single text box, and only the matching text returns
        ' True. Each Answer call covers just the next dialog.
        Assert.True(DeterminePassword.DeterminePWD)
        Registry.CurrentUser.CreateSubKey("Software\IconManager").SetValue("Password", "secret")
        Dim type As Func(Of String, Func(Of Form, String)) =
            Function(text) Function(dialog)
                               AllControls(dialog).OfType(Of TextBox).Single.Text = text
                               Return "OK"
                           End Function
        Answer(type("wrong"))
        Assert.False(DeterminePassword.DeterminePWD)
        Answer(type("secret"))
        Assert.True(DeterminePassword.DeterminePWD)
    End Sub
End Class
