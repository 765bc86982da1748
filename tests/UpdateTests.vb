''' <summary>
''' Checks the About box's update check against UpdateServer, serving one folder shared by all tests
''' of this class. The proxy set on WebRequest.DefaultWebProxy leads the program's requests to it.
''' Each test rewrites updates.ini and, when needed, the release file, then clicks through the About
''' box. Driver answers the update questions and records the messages.
''' </summary>
Public Class UpdateTests

    ' The stand-in update server serves a folder of this run's; the proxy setting that
    ' http_proxy gives the program leads the code's fixed address to it.
    Private Shared ReadOnly served As String = StartServer()

    ''' <summary>
    ''' Port 0 lets UpdateServer.Start pick a free port, which it returns. DefaultWebProxy then
    ''' holds for every later request in this process.
    ''' </summary>
    Private Shared Function StartServer() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tpg" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "checkingForUpdates"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "downloads"))
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & UpdateServer.Start(folder, 0))
        Return folder
    End Function

    Private Shared Function About() As AboutBox1
        ' Single fails unless exactly one AboutBox1 of this run's thread is open, so each call
        ' finds the same box.
        Return Driver.OwnForms().OfType(Of AboutBox1)().Single()
    End Function

    ' Releases the version on the server (its release file only when released), then clicks About
    ' and Check for Updates. A blank line parts the version from the url.
    Private Shared Function CheckForUpdates(ByVal version As String, ByVal released As Boolean, ByVal afterwards As Action(Of AboutBox1), ParamArray answers() As Object) As Driver
        NewWorkFolder(irfanView:=True)
        ' Both files are rewritten for each test because the shared folder outlives it.
        ' release.exe is deleted first so an earlier test's release cannot serve a test with
        ' released False.
        IO.File.WriteAllText(IO.Path.Combine(served, "checkingForUpdates", "updates.ini"), "version=" & version & vbLf & vbLf & "url=http://updates.example/downloads/release.exe" & vbLf)
        IO.File.Delete(IO.Path.Combine(served, "downloads", "release.exe"))
        If released Then IO.File.WriteAllText(IO.Path.Combine(served, "downloads", "release.exe"), "release " & version)
        Return Driver.Run(Sub(form)
                              form.Button3.PerformClick()
                              About().Button1.PerformClick()
                              afterwards(About())
                          End Sub, answers)
    End Function

    <Theory>
    <InlineData("2.0.0.0", "This program is up to date!")>
    <InlineData("1.9.0.0", "Your version is newer than the one released, no update required")>
    Public Sub NoUpdateForTheSameOrAnOlderRelease(ByVal version As String, ByVal verdict As String)
        ' The running version shows as 2.0.0.0. An equal release is up to date, and a lower one
        ' counts as older. The working folder must hold no copy of updates.ini afterwards.
        Dim driver As Driver = CheckForUpdates(version, True, Sub(about) Return)

        Assert.Equal({"Your version: 2.0.0.0" & Environment.NewLine & "Current released version: " & version & Environment.NewLine & Environment.NewLine & verdict}, driver.Messages)
        Assert.False(IO.File.Exists("updates.ini"))
        Assert.Null(driver.Failure)
    End Sub

    <Theory>
    <InlineData("2.0.0.1")>
    <InlineData("10.0.0.0")>
    Public Sub DecliningANewerReleaseEnablesTheButtonAgain(ByVal version As String)
        Dim enabled As Boolean = False
        Dim driver As Driver = CheckForUpdates(version, True, Sub(about) enabled = about.Button1.Enabled, DialogResult.No)

        Assert.EndsWith("There is an update available, do you want to download and install it?", driver.Messages.Single())
        Assert.True(enabled)
        Assert.False(IO.File.Exists("new-Thumbnail and Preview Generator GUI.exe"))
    End Sub

    <Fact>
    Public Sub AcceptingANewerReleaseDownloadsItAndWritesTheUpdater()
        Dim driver As Driver = CheckForUpdates("2.0.0.1", True, Sub(about) Return, DialogResult.Yes)

        ' The download lands in the working folder under the "new-" name. update.bat deletes the
        ' current program file and renames the download over it.
        Assert.Equal("release 2.0.0.1", IO.File.ReadAllText("new-Thumbnail and Preview Generator GUI.exe"))
        Dim lines As String() = IO.File.ReadAllLines("update.bat")
        Assert.Contains("del ""Thumbnail and Preview Generator GUI.exe""", lines)
        Assert.Contains("ren ""new-Thumbnail and Preview Generator GUI.exe"" ""Thumbnail and Preview Generator GUI.exe""", lines)
        ' Starting update.bat needs Windows' command interpreter, which Mono does not have.
        Assert.IsType(Of ComponentModel.Win32Exception)(driver.Failure)
    End Sub

    ' The server down fails the check; a release missing from the server fails its download.
    <Theory>
    <InlineData(True, "The update server could not be reached.")>
    <InlineData(False, "The update could not be downloaded.")>
    Public Sub AFailedDownloadIsShownAndEnablesTheButtonAgain(ByVal serverDown As Boolean, ByVal shown As String)
        ' The shared proxy is saved and restored in Finally, or the change would reach the later
        ' tests. A listener started and stopped at once leaves a loopback port with nothing
        ' listening on it.
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        If serverDown Then Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & CType(closed.LocalEndpoint, Net.IPEndPoint).Port)
        closed.Stop()
        Dim enabled As Boolean = False
        Try
            ' With released False, release.exe is absent and UpdateServer answers 404. OK answers
            ' the unreachable-server message; Yes accepts the update before its download fails.
            Dim driver As Driver = CheckForUpdates("2.0.0.1", False, Sub(about) enabled = about.Button1.Enabled, If(serverDown, DialogResult.OK, DialogResult.Yes))

            Assert.StartsWith(shown, driver.Messages.Last())
            Assert.True(enabled)
            Assert.Null(driver.Failure)
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    <Fact>
    Public Sub UpdatedSwitchEndsTheUpdaterAndDeletesIt()
        NewWorkFolder(irfanView:=True)
        IO.File.WriteAllText("update.bat", "")
        ' A sleep process gets the id passed with /updated. It must end well before its 60
        ' seconds, update.bat must go, and the main window must still show.
        Using updater As Process = Process.Start("sleep", "60")
            Dim printed As String = RunWithSwitches("/updated=" & updater.Id, "")

            Assert.Contains("presets:", printed)
            Assert.True(updater.WaitForExit(5000))
            Assert.False(IO.File.Exists("update.bat"))
        End Using
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheProgramAndHidesOnClose()
        NewWorkFolder(irfanView:=True)
        Dim seen As New List(Of String)
        ' Button2 hides the box rather than closing it. The same box is found again, first hidden
        ' and then visible after Button3. The description is compared on its first 40 characters.
        Dim driver As Driver = Driver.Run(Sub(form)
                                              form.Button3.PerformClick()
                                              seen.Add(About().Text)
                                              seen.Add(About().LabelVersion.Text)
                                              seen.Add(Left(About().TextBoxDescription.Text, 40))
                                              About().Button2.PerformClick()
                                              seen.Add(About().Visible)
                                              form.Button3.PerformClick()
                                              seen.Add(About().Visible)
                                          End Sub)

        Assert.Equal({"About Thumbnail and Preview Generator GUI", "2.0.0.0", "This program has been created specially ", "False", "True"}, seen)
        Assert.Null(driver.Failure)
    End Sub

End Class
