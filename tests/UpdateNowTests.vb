Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Threading
Imports Auto_Updater
Imports ICSharpCode.SharpZipLib.Zip

' Job 3: Update Now against the update-server stand-in, reached through http_proxy as a user's run is.
Public Class UpdateNowTests
    ''' <summary>
    ''' A folder with a fresh GUID name for each run, created when the class is first used; the
    ''' server answers every request from its files.
    ''' </summary>
    Private Shared ReadOnly ServerDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "update-server-" & Guid.NewGuid().ToString("N"))).FullName

    ' The stand-in listens on the port of http_proxy, which the test command sets, as the start command does.
    Shared Sub New()
        ' The server takes the port of http_proxy, so the updater's requests through the proxy
        ' arrive at it.
        Dim port As Integer = New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port
        ' UpdateServer.Main loops for ever, so it runs on a background thread, which does not keep
        ' the test process alive.
        Dim server As New Thread(Sub() UpdateServer.Main({ServerDir, port.ToString()})) With {.IsBackground = True}
        server.Start()
        ' Waits up to ten seconds for a listener on that port, so the first test does not send a
        ' request before the server accepts connections.
        SpinWait.SpinUntil(Function() IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpListeners().Any(Function(listener) listener.Port = port), 10000)
    End Sub

    Private Shared Sub PublishPackage(ByVal entries As Dictionary(Of String, Byte()))
        ' Always writes Update.zip, replacing the package of any earlier test.
        Using zip As New ZipOutputStream(File.Create(Path.Combine(ServerDir, "Update.zip")))
            For Each entry In entries
                zip.PutNextEntry(New ZipEntry(entry.Key))
                ' A Nothing value gives an entry with no data, used for the folder entry whose
                ' name ends in a slash.
                If entry.Value IsNot Nothing Then zip.Write(entry.Value, 0, entry.Value.Length)
            Next
        End Using
    End Sub

    ' Clicks Update Now on a new window; the one message is the applying problem and the window stays open.
    Private Shared Sub UpdateNowReportsAProblemApplyingUpdates()
        Dim form As Updater = ShowUpdater()

        ' Each box is answered OK; Assert.Single below then fails unless exactly one box opened.
        Dim messages As List(Of String) = Answering("OK", Sub() form.BtnUpdate.PerformClick())

        Assert.StartsWith("There was a problem while applying updates. Err: ", Assert.Single(messages))
        Assert.False(form.IsDisposed)
        form.Close()
    End Sub

    <Fact>
    Public Sub UpdateNowUnpacksThePackageEndsSchedulerAndCloses()
        ' data(30000) holds 30001 bytes; the fixed seed makes them the same on every run.
        Dim data(30000) As Byte
        Call New Random(7).NextBytes(data)
        PublishPackage(New Dictionary(Of String, Byte()) From {
            {"Package/Empty/", Nothing},
            {"Package/Notes/readme.txt", Encoding.UTF8.GetBytes("Version 2")},
            {"Package/Data/Sub/data.bin", data},
            {"Article Submitter Plus.exe", Encoding.UTF8.GetBytes("not a program")}})
        Dim schedulerPath As String = Path.Combine(ServerDir, "Scheduler")
        ' A copy of sleep named Scheduler runs for 300 seconds, so the update finds a running
        ' process of that name to end.
        File.Copy("/bin/sleep", schedulerPath, True)
        Dim scheduler As Process = Process.Start(schedulerPath, "300")
        Dim form As Updater = ShowUpdater()

        Dim messages As List(Of String) = Answering("OK", Sub() form.BtnUpdate.PerformClick())

        ' Passes only if the update ended the process within five seconds, long before its own
        ' 300.
        Assert.True(scheduler.WaitForExit(5000))
        Assert.True(Directory.Exists(Path.Combine(HomeDir, "Package/Empty")))
        Assert.Equal("Version 2", File.ReadAllText(Path.Combine(HomeDir, "Package/Notes/readme.txt")))
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(HomeDir, "Package/Data/Sub/data.bin")))
        Assert.Equal({"Update process completed. Please open the software now."}, messages)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub UpdateNowRefusesAnEntryOutsideTheProgramFolder()
        Dim outside As String = "outside-" & Guid.NewGuid().ToString("N") & ".txt"
        ' The ../ prefix would put the file in the folder above the program folder, which is
        ' checked afterwards.
        PublishPackage(New Dictionary(Of String, Byte()) From {{"../" & outside, Encoding.UTF8.GetBytes("escaped")}})

        UpdateNowReportsAProblemApplyingUpdates()

        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(HomeDir), outside)))
    End Sub

    <Fact>
    Public Sub UpdateNowReportsAPackageCutShort()
        PublishPackage(New Dictionary(Of String, Byte()) From {
            {"Package/first.txt", Encoding.UTF8.GetBytes("first")},
            {"Package/second.txt", Encoding.UTF8.GetBytes("second")}})
        Dim package As String = Path.Combine(ServerDir, "Update.zip")
        Dim cut As Long
        Using zip As New ZipFile(package)
            ' Ten bytes past the start of the second entry's record, so the first entry stays
            ' whole while the second entry and the archive's closing directory are cut off.
            cut = zip.GetEntry("Package/second.txt").Offset + 10
        End Using
        Using stream As FileStream = File.OpenWrite(package)
            stream.SetLength(cut)
        End Using

        UpdateNowReportsAProblemApplyingUpdates()
    End Sub

    <Fact>
    Public Sub UpdateNowReportsAMissingPackageAndUnpacksNothing()
        ' With no package on the server, the request gets 404 Not Found.
        File.Delete(Path.Combine(ServerDir, "Update.zip"))
        ' Clears a local package left by earlier tests, so the check below shows that nothing was
        ' saved.
        File.Delete(Path.Combine(HomeDir, "Update.zip"))
        Dim form As Updater = ShowUpdater()

        ' The single box this opens is answered with No.
        Dim messages As List(Of String) = Answering("No", Sub() form.BtnUpdate.PerformClick())

        Assert.StartsWith("There was a problem downloading the update.", Assert.Single(messages))
        Assert.False(File.Exists(Path.Combine(HomeDir, "Update.zip")))
        Assert.False(form.IsDisposed)
        form.Close()
    End Sub
End Class
