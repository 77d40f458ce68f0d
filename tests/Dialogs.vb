' Answers the modal dialogs that a test's action opens, so that no test waits for a person.
Friend Module Dialogs

    ' Runs action; the first modal form that it shows is handed to answer, which must close it.
    ' Returns that form, or Nothing when none showed.
    Public Function WithDialog(ByVal action As Action, ByVal answer As Action(Of Form)) As Form
        Dim shown As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                   If shown IsNot Nothing Then
                                       timer.Stop()
                                       answer(shown)
                                   End If
                               End Sub
        timer.Start()
        action()
        timer.Stop()
        timer.Dispose()
        Return shown
    End Function

    ' Clicks the message box's button with that text.
    Public Sub Press(ByVal dialog As Form, ByVal text As String)
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub
End Module
