Imports Auto_Updater

' Jobs 1, 2 and 4: the window the program starts, with its release notes, and Cancel.
Public Class StartAndCancelTests
    ' The program's own start: the main form that My.Application creates.
    Private Class StartedApplication
        Inherits Auto_Updater.My.MyApplication

        ''' <summary>
        ''' Calls the framework's OnCreateMainForm, which sets MainForm, so the test gets the form
        ''' the program starts with without running the application loop.
        ''' </summary>
        Friend Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub StartOpensTheUpdaterWithItsSkinAndParts()
        ' Written before the form is created so that the release notes are there for the window to
        ' show.
        File.WriteAllText(Path.Combine(HomeDir, "release-notes.html"), "<p>Release notes</p>")
        Dim form As Updater = CType(New StartedApplication().CreateMainForm(), Updater)
        form.Show()
        ' DoEvents lets the messages queued by Show run, so loading is finished before the checks.
        Application.DoEvents()

        Assert.NotNull(form.Icon)
        For Each skinned As Control In {form.Title, form.BtnUpdate, form.BtnCancel, form.PictureBox1, form.PictureBox2, form.PictureBox3, form.PictureBox4, form.PictureBox5, form.PictureBox6, form.PictureBox7}
            Assert.NotNull(skinned.BackgroundImage)
        Next
        For Each part As Control In {form.Title, form.Label3, form.Label1, form.Browser1, form.ProgressBar1, form.BtnUpdate, form.BtnCancel}
            Assert.True(part.Visible, part.Name)
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub CancelClosesTheWindowWithoutDownloading()
        ' Clears any package left by earlier tests, so the check below sees only what Cancel
        ' itself would save.
        File.Delete(Path.Combine(HomeDir, "Update.zip"))
        Dim form As Updater = ShowUpdater()

        form.BtnCancel.PerformClick()

        ' IsDisposed becomes true once the form has been closed.
        Assert.True(form.IsDisposed)
        Assert.False(File.Exists(Path.Combine(HomeDir, "Update.zip")))
    End Sub
End Class
