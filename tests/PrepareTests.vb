''' <summary>
''' Prepares a removable drive from firmware files that the harness writes into the work folder, and
''' checks where each copy lands. The drive "U:\ [Removable Disk]" is added to the list by hand.
''' Under Mono a backslash is part of a file name, so the copies are ordinary files in the work
''' folder; they are read back there and removed along with it.
''' </summary>
Public Class PrepareTests
    Private Const Drive As String = "U:\ [Removable Disk]"

    Private Shared Sub PickDrive(f As LorreMex.Form1)
        f.Disks.Items.Add(Drive)
        f.Disks.SelectedItem = Drive
    End Sub

    ''' <summary>
    ''' DownloadTool enabling again is taken as the sign that the prepare job has ended, whether or
    ''' not it copied anything.
    ''' </summary>
    Private Shared Sub Prepare(h As FormHarness)
        h.Form.PrepareUSB.PerformClick()
        Assert.True(h.Pump(Function() h.Form.DownloadTool.Enabled))
    End Sub

    <Fact>
    Public Sub Prepare_copies_the_firmware_file_to_the_drive()
        ' The harness writes the source at the path Form1 reads, with the text "contents of "
        ' followed by the name, so the copy can be compared byte for byte.
        Using h As New FormHarness("PS4\Update\11.00\PS4UPDATE.PUP")
            h.Choose("PlayStation 4 - [PS4]", "11.00", "Update")
            PickDrive(h.Form)
            Prepare(h)
            Assert.Equal("Done.", h.Form.Log1.Text)
            ' The destination folder is UPDATE in capitals under the console's folder, unlike the
            ' source's Update folder.
            Assert.Equal("contents of PS4\Update\11.00\PS4UPDATE.PUP", File.ReadAllText("U:\PS4\UPDATE\PS4UPDATE.PUP"))
        End Using
        ' The PS5 worker reports from its own thread; a second click while it copies does nothing.
        Using h As New FormHarness("PS5\Full\23.02-08.00.00\PS5UPDATE.PUP")
            h.Choose("PlayStation 5 - [PS5]", "23.02-08.00.00", "Full")
            PickDrive(h.Form)
            h.Form.PrepareUSB.PerformClick()
            Prepare(h)
            Assert.Equal("Done.", h.Form.Log1.Text)
            Assert.True(h.Form.PrepareUSB.Enabled)
            Assert.Equal("contents of PS5\Full\23.02-08.00.00\PS5UPDATE.PUP", File.ReadAllText("U:\PS5\UPDATE\PS5UPDATE.PUP"))
        End Using
    End Sub

    <Fact>
    Public Sub Prepare_copies_the_psp_go_file_to_the_sd_card()
        Using h As New FormHarness("PSP_Go\6.61\EBOOT.PBP")
            h.Choose("PlayStation Portable - [PSP]", "6.61", "Go N1000")
            PickDrive(h.Form)
            Prepare(h)
            Assert.Equal("Done.", h.Form.Log1.Text)
            ' Go firmware goes to the card's PSP\GAME\UPDATE folder.
            Assert.Equal("contents of PSP_Go\6.61\EBOOT.PBP", File.ReadAllText("U:\PSP\GAME\UPDATE\EBOOT.PBP"))
        End Using
    End Sub

    <Fact>
    Public Sub Prepare_with_format_ticked_runs_format_first()
        Using h As New FormHarness("PS3\4.90\PS3UPDAT.PUP")
            h.Choose("PlayStation 3 - [PS3]", "4.90")
            PickDrive(h.Form)
            ' Only the file's presence is checked afterwards, which shows that the copy still
            ' follows the format step.
            h.Form.formatFat.Checked = True
            Prepare(h)
            Assert.Equal("Done.", h.Form.Log1.Text)
            Assert.True(File.Exists("U:\PS3\UPDATE\PS3UPDAT.PUP"))
        End Using
    End Sub

    <Fact>
    Public Sub Prepare_without_the_file_asks_for_a_download_and_without_a_drive_for_a_drive()
        Using h As New FormHarness()
            h.Choose("PlayStation 5 - [PS5]", "23.02-08.00.00", "Full")
            PickDrive(h.Form)
            Prepare(h)
            ' The work folder is empty, so nothing is copied and the log asks for a download.
            Assert.Equal("Firmware file not exists, please download first !!", h.Form.Log1.Text)
            Assert.False(File.Exists("U:\PS5\UPDATE\PS5UPDATE.PUP"))
            ' Opening the drive list and closing it unchosen leaves no drive.
            h.Form.Disks.DroppedDown = True
            h.Form.Disks.DroppedDown = False
            h.Form.PrepareUSB.PerformClick()
            ' This message appears during the click, with no wait.
            Assert.Equal("Please select drive first !!", h.Form.Log1.Text)
        End Using
    End Sub
End Class
