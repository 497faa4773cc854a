Imports System.Runtime.InteropServices
Imports Auto_Updater

' Jobs 5 and 6: moving and resizing the borderless window, through the user32 stand-in.
Public Class MoveAndResizeTests
    <DllImport("libc")>
    Private Shared Function dup(ByVal fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Shared Function dup2(ByVal oldFd As Integer, ByVal newFd As Integer) As Integer
    End Function

    ' Runs the action with the process's stderr, where user32 writes, sent to a file; returns what was written.
    Private Shared Function StandardError(ByVal action As Action) As String
        ' The temporary file collects everything written to file descriptor 2 while the action
        ' runs.
        Dim logPath As String = Path.GetTempFileName()
        ' dup keeps a second descriptor for the real stderr, so it can be put back once the action
        ' ends.
        Dim saved As Integer = dup(2)
        Using log As New FileStream(logPath, FileMode.Create)
            ' Points descriptor 2 at the log file, using the stream's handle as the descriptor, so
            ' output from calls made by the action lands in the log.
            dup2(log.SafeFileHandle.DangerousGetHandle().ToInt32(), 2)
            Try
                action()
            Finally
                ' Restored in Finally so that later output reaches the real stderr even when the
                ' action throws.
                dup2(saved, 2)
            End Try
        End Using
        ' Read only after the stream is disposed, when everything written through it has reached
        ' the file.
        Return File.ReadAllText(logPath)
    End Function

    <Fact>
    Public Sub EachEdgeAndCornerGivesItsResizeDirectionAndCursor()
        Dim form As Updater = ShowUpdater()
        ' Points two pixels inside each edge and at the middle of each side, so each lands in
        ' exactly one border band or in the centre.
        Dim right As Integer = form.Width - 2, bottom As Integer = form.Height - 2, middleX As Integer = form.Width \ 2, middleY As Integer = form.Height \ 2
        For Each place In {
            Tuple.Create(2, middleY, Updater.ResizeDirection.Left, Cursors.SizeWE),
            Tuple.Create(2, 2, Updater.ResizeDirection.TopLeft, Cursors.SizeNWSE),
            Tuple.Create(middleX, 2, Updater.ResizeDirection.Top, Cursors.SizeNS),
            Tuple.Create(right, 2, Updater.ResizeDirection.TopRight, Cursors.SizeNESW),
            Tuple.Create(right, middleY, Updater.ResizeDirection.Right, Cursors.SizeWE),
            Tuple.Create(right, bottom, Updater.ResizeDirection.BottomRight, Cursors.SizeNWSE),
            Tuple.Create(middleX, bottom, Updater.ResizeDirection.Bottom, Cursors.SizeNS),
            Tuple.Create(2, bottom, Updater.ResizeDirection.BottomLeft, Cursors.SizeNESW),
            Tuple.Create(middleX, middleY, Updater.ResizeDirection.None, Cursors.Default)}
            ' A move alone, with no press, must set both the resize direction and the cursor for
            ' that point; the centre gives None and the default cursor.
            Raise(form, "OnMouseMove", place.Item1, place.Item2)
            Assert.Equal(place.Item3, form.resizeDir)
            Assert.Equal(place.Item4, form.Cursor)
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub PressingTheTitleMovesAndPressingAnEdgeResizesThroughUser32()
        Dim form As Updater = ShowUpdater()

        Dim calls As String = StandardError(Sub()
                                                Raise(form.Title, "OnMouseDown", 100, 20)
                                                ' The move before the press sets the resize
                                                ' direction, so the press at the same point resizes
                                                ' from the bottom-right corner.
                                                Raise(form, "OnMouseMove", form.Width - 2, form.Height - 2)
                                                Raise(form, "OnMouseDown", form.Width - 2, form.Height - 2)
                                            End Sub)

        ' The trailing space keeps wParam=2 from also matching a longer number such as 20; the two
        ' lines stand for the title press and the corner press.
        Assert.Contains("SendMessage msg=0xA1 wParam=2 ", calls)
        Assert.Contains("SendMessage msg=0xA1 wParam=17 ", calls)
        form.Close()
    End Sub
End Class
