Public Class OnlineTests
    ''' <summary>
    ''' Form1 disables the console list while a download runs, so a result in the log together with
    ''' the list enabled again marks the end. The wait is up to 30 seconds because each request
    ''' passes through the proxy.
    ''' </summary>
    Private Shared Function DownloadEnds(h As FormHarness) As Boolean
        Return h.Pump(Function() h.Form.Log1.Text.StartsWith("Download ") AndAlso h.Form.Console.Enabled, 30)
    End Function

    <Fact>
    Public Sub Download_fetches_the_chosen_firmware_from_its_id()
        ' Each file name is a Drive id, and the test relies on the two chosen firmware versions
        ' requesting exactly these ids.
        ServerFolder.Serve(("drive.google.com/1cd1IQh6UbNDfZ6RJyxoCtPQ_vYpUUGmD", "PS5 23.02 full"),
                           ("drive.google.com/153S5wVyCQZ98BjWNPkgdyfFDfFx_OTdC", "PS3 4.90"))
        Using h As New FormHarness()
            Dim ps5 = h.AppFile("\PS5\Full\23.02-08.00.00\PS5UPDATE.PUP")
            h.Choose("PlayStation 5 - [PS5]", "23.02-08.00.00", "Full")
            h.Form.DownloadBtn.PerformClick()
            Assert.True(DownloadEnds(h))
            Assert.Equal("Download success", h.Form.Log1.Text)
            ' After a successful download the progress label shows the full percentage.
            Assert.Equal("[ 100% ]", h.Form.ProgPrec.Text)
            Assert.Equal("PS5 23.02 full", File.ReadAllText(ps5))

            ' A second download in the same form also shows that the first one left the controls
            ' usable.
            Dim ps3 = h.AppFile("\PS3\4.90\PS3UPDAT.PUP")
            h.Choose("PlayStation 3 - [PS3]", "4.90")
            h.Form.DownloadBtn.PerformClick()
            Assert.True(DownloadEnds(h))
            Assert.Equal("Download success", h.Form.Log1.Text)
            Assert.Equal("PS3 4.90", File.ReadAllText(ps3))
        End Using
    End Sub

    <Fact>
    Public Sub Download_of_an_id_the_server_lacks_fails_and_enables_the_controls_again()
        ServerFolder.Serve()
        Using h As New FormHarness()
            h.AppFile("\PS4\Full\11.00\PS4UPDATE.PUP")
            h.Choose("PlayStation 4 - [PS4]", "11.00", "Full")
            h.Form.DownloadBtn.PerformClick()
            ' This is checked straight after the click, before any pumping, while the download is
            ' still running.
            Assert.False(h.Form.Console.Enabled)
            Assert.True(DownloadEnds(h))
            Assert.Equal("Download Fail !!", h.Form.Log1.Text)
            Assert.True(h.Form.DownloadBtn.Enabled AndAlso h.Form.Firmware.Enabled AndAlso h.Form.Version.Enabled AndAlso h.Form.PrepareTool.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Check_latest_version_shows_the_servers_version()
        ServerFolder.Serve(("consoletools.example/PS_OS/ps4_ver.txt", "11.02"))
        Using h As New FormHarness()
            h.Choose("PlayStation 4 - [PS4]")
            h.Form.CheckPS.Checked = True
            h.Form.WebCheckPs.PerformClick()
            ' No pumping is needed here: the check has finished by the time the click returns.
            Assert.Equal("11.02", h.Form.WebPs_ver.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Check_latest_version_says_when_it_cannot()
        ServerFolder.Serve()
        Using h As New FormHarness()
            h.Choose("PlayStation Portable - [PSP]")
            h.Form.CheckPS.Checked = True
            h.Form.WebCheckPs.PerformClick()
            ' The handheld has no version file on the server, so Form1 answers without a request.
            ' The console that does have one gets a 404 here, which is reported as a server error.
            Assert.Equal("Not support !!", h.Form.Log1.Text)
            Assert.Equal("---", h.Form.WebPs_ver.Text)
            h.Choose("PlayStation 3 - [PS3]")
            h.Form.WebCheckPs.PerformClick()
            Assert.Equal("Server error !!", h.Form.Log1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Download_latest_fetches_the_file_the_server_names()
        ' The latest-file download is two requests: PS3_F.txt holds the address of the file, and
        ' that address is then fetched over plain HTTP through the same proxy.
        ServerFolder.Serve(("consoletools.example/PS_OS/PS3_F.txt", "http://consoletools.example/files/latest3.pup"),
                           ("consoletools.example/files/latest3.pup", "latest PS3"))
        Using h As New FormHarness()
            Dim ps3 = h.AppFile("\PS3\Last\PS3UPDAT.PUP")
            h.Choose("PlayStation 3 - [PS3]")
            h.Form.CheckPS.Checked = True
            h.Form.DownloadPS.PerformClick()
            Assert.True(DownloadEnds(h))
            Assert.Equal("Download success", h.Form.Log1.Text)
            Assert.Equal("latest PS3", File.ReadAllText(ps3))
            h.Choose("PlayStation Portable - [PSP]")
            h.Form.DownloadPS.PerformClick()
            ' The handheld has no latest download, so the message appears at once, with no wait.
            Assert.Equal("Download not support!!", h.Form.Log1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Check_update_fetches_a_newer_updater_and_otherwise_says_it_is_the_latest_or_cannot_tell()
        ' 148 is above the running version 147, so the updater is fetched during the click and the
        ' restart timer is armed.
        ServerFolder.Serve(("consoletools.example/PS_OS/latestVersion.txt", "148"),
                           ("consoletools.example/PS_OS/Updater_PS.exe", "updater 148"))
        Using h As New FormHarness()
            Dim updater = h.AppFile("\Updater_PS.exe")
            h.Form.Updater.PerformClick()
            Assert.Equal("Downloading Updater: v148...", h.Form.Log1.Text)
            Assert.Equal("updater 148", File.ReadAllText(updater))
            Assert.True(h.Form.T_Update.Enabled)
            ' The tick would start the updater and end the program.
            h.Form.T_Update.Enabled = False
        End Using
        ' An equal version only reports that the program is current.
        ServerFolder.Serve(("consoletools.example/PS_OS/latestVersion.txt", "147"))
        Using h As New FormHarness()
            h.Form.Updater.PerformClick()
            Assert.Equal("You are using the latest version !!", h.Form.Log1.Text)
            Assert.True(h.Form.PrepareTool.Enabled AndAlso h.Form.DownloadTool.Enabled AndAlso h.Form.Updater.Enabled)
        End Using
        ' A missing version file reports a server error. In both of these cases the three buttons
        ' must come back enabled.
        ServerFolder.Serve()
        Using h As New FormHarness()
            h.Form.Updater.PerformClick()
            Assert.Equal("Server error !!", h.Form.Log1.Text)
            Assert.True(h.Form.PrepareTool.Enabled AndAlso h.Form.DownloadTool.Enabled AndAlso h.Form.Updater.Enabled)
        End Using
    End Sub
End Class
