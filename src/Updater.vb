Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Runtime.InteropServices
Imports System.Net


''' <summary>
''' HomeDir is set once in Updater_Load and is the base for every path used afterwards: the
''' downloaded Update.zip, the release notes, the extracted entries and the program started at the
''' end.
''' </summary>
Public Class Updater
    Private HomeDir As String
    Private Const BorderWidth As Integer = 6

    Private Sub Title_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Title.Paint
        ' The Using block disposes the font after each paint, because the text is redrawn on every
        ' Paint event of the Title control.
        Using titleFont As New Font("Segoe UI", 12, FontStyle.Regular)
            e.Graphics.DrawString("Article Submitter Plus - Auto Updater", titleFont, Brushes.DimGray, 10, 13)
        End Using
    End Sub

#Region "Load"
    Private Sub Updater_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The folder of the running executable, so the update is applied next to the installed
        ' program whatever the current directory is.
        HomeDir = Path.GetDirectoryName(Application.ExecutablePath)

        ' The release notes are shown only when the page is already present locally; otherwise the
        ' browser is left as it is.
        If IO.File.Exists(HomeDir & "\release-notes.html") Then
            Browser1.Navigate(HomeDir & "\release-notes.html")
        End If


    End Sub
#End Region

    Private Sub BtnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles BtnUpdate.Click

#Region "Download new files"
        '================================
        Try
            Dim requestEntry As WebRequest = WebRequest.Create("http://product.example/Update.zip")
            ' The response length is used further down both as the progress bar maximum and to
            ' decide how many bytes to read.
            Dim responseEntry As WebResponse = requestEntry.GetResponse()

            LblUpdStatus.Text = "Downloading Updates.. Please wait.."
            ' Refresh repaints now so the status text is visible before the blocking download
            ' starts.
            Refresh()

            ProgressBar1.Maximum = responseEntry.ContentLength
            Dim bufferSize As Int32 = 10240
            Dim streamEntry As IO.Stream = responseEntry.GetResponseStream()
            ' FileMode.Create truncates any Update.zip left from an earlier run.
            Dim binFileWriter As New IO.BinaryWriter(IO.File.Open(HomeDir & "\Update.zip", IO.FileMode.Create))
            Dim binStreamReader As New IO.BinaryReader(streamEntry)

            ' Only whole 10240-byte blocks are read here. For a 25000-byte response,
            ' Floor(25000/10240) is 2, so i runs 0 to 1 and reads 20480 bytes. For a 5000-byte
            ' response the bound is -1 and the loop is skipped.
            For i As Int32 = 0 To CInt(Math.Floor(responseEntry.ContentLength / bufferSize) - 1)
                Dim currentDataBlock() As Byte = binStreamReader.ReadBytes(bufferSize)
                binFileWriter.Write(currentDataBlock)
                Try
                    ProgressBar1.Value += bufferSize
                Catch ex As Exception

                End Try
                ' DoEvents lets the form repaint the progress bar between blocks, since the
                ' download runs on the UI thread.
                Application.DoEvents()
            Next
            ' This reads the bytes left after the whole blocks, 25000 Mod 10240 = 4520 in the
            ' example above. When the length is an exact multiple of the block size, this read
            ' asks for zero bytes.
            binFileWriter.Write(binStreamReader.ReadBytes(CInt(responseEntry.ContentLength Mod bufferSize)))


            binFileWriter.Close()
            binStreamReader.Close()
            streamEntry.Close()
            responseEntry.Close()

        Catch ex As Exception
            ' Any failure while connecting or writing ends the update here, before running
            ' processes are touched or files are replaced.
            Dim result As Integer = MsgBox("There was a problem downloading the update. Please check your internet connection and try again later. Would you like to report this?", MsgBoxStyle.YesNo)
            If result = vbYes Then
                Process.Start("http://product.example/")
            End If
            Exit Sub
        End Try

#End Region

#Region "Close App"
        'Close Scheduler so files may be replaced
        Try
            ' Every process named Scheduler is killed. The single Catch around the loop means that
            ' the first failed Kill skips the remaining ones. Installation continues after the
            ' message either way.
            For Each p As Process In Process.GetProcessesByName("Scheduler")
                p.Kill()
            Next
        Catch ex As Exception
            MsgBox("Cannot close Scheduler!")
        End Try
#End Region

#Region "Install Files"
        LblUpdStatus.Text = "Applying Updates.. Please wait.."
        Refresh()

        Dim InStream As ZipInputStream = Nothing
        Dim OutFile As FileStream
        Dim Count As Integer = 1


        Dim ZipEntry As ZipEntry

        OutFile = Nothing

        'Make sure file exists
        If IO.File.Exists(HomeDir & "\Update.zip") = False Then
            Dim result As Integer = MsgBox("There was a problem with the update file. Please check your internet connection and try again later. Would you like to report this?", MsgBoxStyle.YesNo)
            If result = vbYes Then
                Process.Start("http://product.example/")
            End If
            Exit Sub
        Else
            Try
                InStream = New ZipInputStream(New FileStream(HomeDir & "\Update.zip", FileMode.Open, FileAccess.Read))

                ZipEntry = InStream.GetNextEntry

                While Not ZipEntry Is Nothing
                    ' Each entry name is resolved against HomeDir first. A name that points
                    ' outside it raises an IOException, which the Catch below reports, and the
                    ' whole install stops there.
                    Dim entryPath As String = ResolveEntryPath(ZipEntry.Name)
                    If ZipEntry.IsDirectory Then
                        Directory.CreateDirectory(entryPath)
                    Else
                        'Need to create directory first
                        If Directory.Exists(Path.GetDirectoryName(entryPath)) = False Then
                            Directory.CreateDirectory(Path.GetDirectoryName(entryPath))
                        End If

                        OutFile = New FileStream(entryPath, FileMode.Create, FileAccess.Write)
                        Dim ByteArr(4096) As Byte

                        ' The entry is copied in chunks of up to 4096 bytes until Read returns 0,
                        ' which marks the end of the current entry rather than the end of the
                        ' archive.
                        Count = InStream.Read(ByteArr, 0, 4096)

                        While Count > 0
                            OutFile.Write(ByteArr, 0, Count)
                            Count = InStream.Read(ByteArr, 0, 4096)
                        End While

                        OutFile.Close()
                    End If

                    ZipEntry = InStream.GetNextEntry
                End While

            Catch ex As Exception
                ' Exit Sub still runs the Finally block, and the form stays open so the user can
                ' try again.
                MsgBox("There was a problem while applying updates. Err: " & ex.Message)
                Exit Sub
            Finally
                If InStream IsNot Nothing Then
                    InStream.Close()
                End If

                ' OutFile still holds a stream that is open only if an exception interrupted a
                ' copy. Closing a stream that was already closed after a normal copy has no
                ' effect.
                If OutFile IsNot Nothing Then
                    OutFile.Close()
                End If
            End Try

            LblUpdStatus.Text = "Update Complete.. Trying to open the software.."
            Refresh()
            Try
                ' The updated program is started from HomeDir. Whether or not it starts, the
                ' updater closes itself afterwards.
                Process.Start(HomeDir & "\Article Submitter Plus.exe")
            Catch ex As Exception
                MsgBox("Update process completed. Please open the software now.")
            End Try

            Me.Close()
        End If

#End Region


    End Sub

    Private Sub Updater_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' resizeDir was set by the last MouseMove, so a press on an edge starts the resize that
        ' matches the cursor already shown. Maximized windows can be neither resized nor moved.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            ResizeForm(resizeDir)
        End If
    End Sub

    Private Sub Updater_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Corners are tested before single edges, so a point within 6 pixels of two borders
        ' resizes diagonally. For example, a point at X=3, Y=3 is TopLeft, not Left.
        If e.Location.X < BorderWidth And _
                e.Location.Y < BorderWidth Then
            resizeDir = ResizeDirection.TopLeft
        ElseIf e.Location.X < BorderWidth And _
          e.Location.Y > Me.Height - BorderWidth Then
            resizeDir = ResizeDirection.BottomLeft
        ElseIf e.Location.X > Me.Width - BorderWidth And _
          e.Location.Y > Me.Height - BorderWidth Then
            resizeDir = ResizeDirection.BottomRight
        ElseIf e.Location.X > Me.Width - BorderWidth And _
          e.Location.Y < BorderWidth Then
            resizeDir = ResizeDirection.TopRight
        ElseIf e.Location.X < BorderWidth Then
            resizeDir = ResizeDirection.Left
        ElseIf e.Location.X > Me.Width - BorderWidth Then
            resizeDir = ResizeDirection.Right
        ElseIf e.Location.Y < BorderWidth Then
            resizeDir = ResizeDirection.Top
        ElseIf e.Location.Y > Me.Height - BorderWidth Then
            resizeDir = ResizeDirection.Bottom
        Else
            resizeDir = ResizeDirection.None
        End If
    End Sub


    Private Sub Title_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Title.MouseDown
        'move form
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then
            ' A left press on the title control drags the whole borderless form.
            MoveForm()
        End If
    End Sub

    Private Sub Title_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Title.MouseMove
        'reset cursor
        resizeDir = ResizeDirection.None
    End Sub


    ''' <summary>
    ''' The members are mapped one by one to the Windows hit-test codes in ResizeForm and to the
    ''' cursors in the resizeDir setter.
    ''' </summary>
    Enum ResizeDirection
        None = 0
        Left
        TopLeft
        Top
        TopRight
        Right
        BottomRight
        Bottom
        BottomLeft
    End Enum

    Declare Function ReleaseCapture Lib "user32.dll" Alias _
      "ReleaseCapture" () As Boolean

    Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" _
    (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, _
    ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Sending WM_NCLBUTTONDOWN with a hit-test code makes Windows behave as if the user pressed on
    ''' that part of a standard frame, so the system handles the drag.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTBORDER As Integer = 18
    Private Const HTBOTTOM As Integer = 15
    Private Const HTBOTTOMLEFT As Integer = 16
    Private Const HTBOTTOMRIGHT As Integer = 17
    Private Const HTCAPTION As Integer = 2
    Private Const HTLEFT As Integer = 10
    Private Const HTRIGHT As Integer = 11
    Private Const HTTOP As Integer = 12
    Private Const HTTOPLEFT As Integer = 13
    Private Const HTTOPRIGHT As Integer = 14


    Private Sub MoveForm()
        ' Release the mouse capture started by the mouse down.
        ReleaseCapture()
        ' Tell Windows that the user is on the title bar
        ' to move the form.
        SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub ResizeForm(ByVal direction As ResizeDirection)
        ' -1 stays when the direction is None, so a press away from the borders does nothing.
        Dim dir As Integer = -1

        Select Case direction
            Case ResizeDirection.Left : dir = HTLEFT
            Case ResizeDirection.TopLeft : dir = HTTOPLEFT
            Case ResizeDirection.Top : dir = HTTOP
            Case ResizeDirection.TopRight : dir = HTTOPRIGHT
            Case ResizeDirection.Right : dir = HTRIGHT
            Case ResizeDirection.BottomRight : dir = HTBOTTOMRIGHT
            Case ResizeDirection.Bottom : dir = HTBOTTOM
            Case ResizeDirection.BottomLeft : dir = HTBOTTOMLEFT
        End Select

        If dir <> -1 Then
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, dir, 0)
        End If
    End Sub

    Private _resizeDir As ResizeDirection = ResizeDirection.None
    Public Property resizeDir() As ResizeDirection
        Get
            Return _resizeDir
        End Get
        Set(ByVal value As ResizeDirection)
            _resizeDir = value

            Select Case value
                Case ResizeDirection.Left
                    Me.Cursor = Cursors.SizeWE
                Case ResizeDirection.Right
                    Me.Cursor = Cursors.SizeWE
                Case ResizeDirection.Top
                    Me.Cursor = Cursors.SizeNS
                Case ResizeDirection.Bottom
                    Me.Cursor = Cursors.SizeNS
                Case ResizeDirection.BottomLeft
                    Me.Cursor = Cursors.SizeNESW
                Case ResizeDirection.TopRight
                    Me.Cursor = Cursors.SizeNESW
                Case ResizeDirection.BottomRight
                    Me.Cursor = Cursors.SizeNWSE
                Case ResizeDirection.TopLeft
                    Me.Cursor = Cursors.SizeNWSE
                Case Else
                    Me.Cursor = Cursors.Default
            End Select
        End Set
    End Property

    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Function ResolveEntryPath(ByVal entryName As String) As String
        ' The trailing separator makes the prefix test exact, so a sibling folder whose name
        ' starts with the same text does not pass. GetFullPath collapses any ".." segments in the
        ' entry name before the comparison.
        Dim baseDir As String = Path.GetFullPath(HomeDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim target As String = Path.GetFullPath(Path.Combine(baseDir, entryName))
        ' The comparison ignores case because Windows paths are not case-sensitive.
        If Not target.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Invalid entry path in update package: " & entryName)
        End If
        Return target
    End Function
End Class
