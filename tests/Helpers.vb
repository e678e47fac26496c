Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts on an empty registry: the test command points Mono's registry at a temporary
''' folder, and this clears it.
''' </summary>
Public MustInherit Class RegistryTest
    Protected Shared ReadOnly Fixture As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fixture", "fixture.dll")
    Protected Const Explorer As String = "Software\Microsoft\Windows\CurrentVersion\Explorer"

    Protected Sub New()
        For Each root As RegistryKey In {Registry.CurrentUser, Registry.LocalMachine, Registry.ClassesRoot}
            For Each name As String In root.GetSubKeyNames
                root.DeleteSubKeyTree(name)
            Next
        Next
    End Sub

    Protected Shared Function Value(ByVal root As RegistryKey, ByVal key As String, Optional ByVal name As String = "") As Object
        Return root.OpenSubKey(key)?.GetValue(name)
    End Function

    ''' <summary>Shows frmMain as the program starts it and clicks a link; returns the screen it opens.</summary>
    Protected Shared Function OpenScreen(Of T As Form)(ByVal main As IconManager.frmMain, ByVal link As LinkLabel) As T
        main.Show()
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
        WaitFor(Function() main.MdiChildren.OfType(Of T).Any)
        Return main.MdiChildren.OfType(Of T).Single
    End Function

    Protected Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim giveUp As Date = Date.Now.AddSeconds(10)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until done() OrElse Date.Now > giveUp
    End Sub

    ''' <summary>
    ''' Answers the modal dialogs that open next, one answer each: an answer may fill the dialog in,
    ''' and returns the caption of the button to press. Disposing the timer it returns drops the
    ''' answers left.
    ''' </summary>
    Protected Shared Function Answer(ByVal ParamArray answers As Func(Of Form, String)()) As Timer
        Dim pending As New Queue(Of Func(Of Form, String))(answers)
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f IsNot answered)
                                   If dialog Is Nothing Then Return
                                   answered = dialog
                                   Dim button As String = pending.Dequeue()(dialog)
                                   If pending.Count = 0 Then timer.Dispose()
                                   AllControls(dialog).OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
                               End Sub
        timer.Start()
        Return timer
    End Function

    Protected Shared ReadOnly PressOK As Func(Of Form, String) = Function(dialog) "OK"

    ''' <summary>An answer for the Change Icon dialog: the icon at index, then OK.</summary>
    Protected Shared Function PickIcon(ByVal index As Integer) As Func(Of Form, String)
        Return Function(dialog)
                   AllControls(dialog).OfType(Of ListView).Single.Items(index).Selected = True
                   Return "OK"
               End Function
    End Function

    Protected Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Class
