Public Class StartTests
    <Fact>
    Public Sub Load_makes_the_firmware_folders_and_the_cleaner_removes_a_leftover_updater()
        Using h As New FormHarness("Updater_PS.exe")
            For Each folder In {"PS5\Full", "PS5\Last", "PS5\Update", "PS4\Full", "PS4\Last", "PS4\Update", "PS3\Last", "PSV\Last", "PSP", "PSP_Go"}
                Assert.True(Directory.Exists(folder), folder)
            Next
            Assert.True(h.Pump(Function() Not File.Exists("Updater_PS.exe"), 5))
        End Using
    End Sub
End Class
