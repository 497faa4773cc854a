Imports System.Reflection
Imports Auto_Updater

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

' Drives the Updater window on the test's own thread, as a user would.
Friend Module Ui
    Friend ReadOnly HomeDir As String = Path.GetDirectoryName(Application.ExecutablePath)

    Friend Function ShowUpdater() As Updater
        Dim form As New Updater()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Runs the action, answering each message box it opens with the button of that text; returns their messages.
    Friend Function Answering(ByVal answer As String, ByVal action As Action) As List(Of String)
        Dim messages As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None).ToList()
                                           messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                           CType(box.Controls.Cast(Of Control).First(Function(c) c.Text = answer), Button).PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return messages
    End Function

    ' Raises a left-button mouse event on the control, as the window system does.
    Friend Sub Raise(ByVal target As Control, ByVal handler As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub
End Module
