''' <summary>
''' Checks how Form1's three lists depend on one another. Each console choice refills the firmware
''' and version lists. Download enables only once every list that console uses has a selection. The
''' prepare button depends on both the console and the chosen drive.
''' </summary>
Public Class ChoiceTests
    ''' <summary>
    ''' Copies the items out as strings, so a whole list can be compared in order with one
    ''' Assert.Equal.
    ''' </summary>
    Private Shared Function Items(box As ComboBox) As String()
        Return box.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub Each_console_fills_its_own_firmware_and_versions()
        Using h As New FormHarness()
            Dim f = h.Form
            h.Choose("PlayStation 5 - [PS5]")
            ' Only the count and the last entry are checked: ten firmware entries, ending with
            ' 23.02-08.00.00.
            Assert.Equal(10, f.Firmware.Items.Count)
            Assert.Equal("23.02-08.00.00", f.Firmware.Items(9))
            Assert.Equal({"Full", "Update"}, Items(f.Version))
            h.Choose("PlayStation 4 - [PS4]")
            Assert.Equal({"7.51", "9.00", "9.60", "10.01", "10.50", "10.70", "10.71", "11.00"}, Items(f.Firmware))
            Assert.Equal({"Full", "Update"}, Items(f.Version))
            h.Choose("PlayStation 3 - [PS3]")
            Assert.Equal(14, f.Firmware.Items.Count)
            Assert.Equal("4.90", f.Firmware.Items(13))
            ' These consoles leave the version list empty, which is why the version list stays off
            ' below and download enables on the firmware alone.
            Assert.Empty(Items(f.Version))
            h.Choose("PlayStation Vita - [PSV]")
            Assert.Equal(12, f.Firmware.Items.Count)
            Assert.Equal("3.74", f.Firmware.Items(11))
            Assert.Empty(Items(f.Version))
            ' The handheld's model list follows the firmware: 6.30 offers both models, 5.00 only
            ' the first.
            h.Choose("PlayStation Portable - [PSP]", "6.30")
            Assert.Equal({"1000/2000/3000/Street", "Go N1000"}, Items(f.Version))
            h.Choose("PlayStation Portable - [PSP]", "5.00")
            Assert.Equal({"1000/2000/3000/Street"}, Items(f.Version))
        End Using
    End Sub

    <Fact>
    Public Sub Download_enables_once_the_choice_is_complete()
        Using h As New FormHarness()
            Dim f = h.Form
            Assert.False(f.Firmware.Enabled)
            h.Choose("PlayStation 5 - [PS5]", "23.02-08.00.00")
            Assert.True(f.Version.Enabled)
            Assert.False(f.DownloadBtn.Enabled)
            f.Version.SelectedItem = "Full"
            Assert.True(f.DownloadBtn.Enabled)
            ' Choosing another console drops the complete choice, so download turns off again
            ' until a firmware is picked.
            h.Choose("PlayStation 3 - [PS3]")
            Assert.False(f.DownloadBtn.Enabled)
            f.Firmware.SelectedItem = "4.90"
            Assert.False(f.Version.Enabled)
            Assert.True(f.DownloadBtn.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Prepare_stays_off_for_the_vita()
        Using h As New FormHarness()
            Dim f = h.Form
            ' A drive name is added by hand, so that the console choice alone decides whether
            ' prepare enables.
            f.Disks.Items.Add("U:\ [Removable Disk]")
            f.Disks.SelectedIndex = 0
            h.Choose("PlayStation Vita - [PSV]")
            Assert.False(f.PrepareUSB.Enabled)
            h.Choose("PlayStation 4 - [PS4]")
            Assert.True(f.PrepareUSB.Enabled)
        End Using
    End Sub
End Class
