''' <summary>
''' Starts the built program as its own mono process in a fresh temporary folder that holds a stale
''' updater file. It polls for up to 30 seconds until the leftover updater is gone and every
''' firmware folder exists. It then checks that the process is still running and that the expected
''' state holds. The finally block kills the process and deletes the folder.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Program_opens_Form1_which_makes_the_firmware_folders_and_removes_a_leftover_updater()
        Dim folder = Path.Combine(Path.GetTempPath(), "lorremex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "Updater_PS.exe"), "old updater")
        ' The path is quoted so that a startup path with spaces stays one argument.
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "LorreMex.exe") & """") With {
            .WorkingDirectory = folder, .UseShellExecute = False})
        Try
            Dim folders = {"PS5\Full", "PS5\Last", "PS5\Update", "PS4\Full", "PS4\Last", "PS4\Update", "PS3\Last", "PSV\Last", "PSP", "PSP_Go"}
            Dim until = DateTime.Now.AddSeconds(30)
            While DateTime.Now < until AndAlso (File.Exists(Path.Combine(folder, "Updater_PS.exe")) OrElse
                                                 Not folders.All(Function(f) Directory.Exists(Path.Combine(folder, f))))
                Threading.Thread.Sleep(100)
            End While
            ' A process that exited here would mean startup failed rather than opening the form.
            Assert.False(program.HasExited)
            For Each f In folders
                Assert.True(Directory.Exists(Path.Combine(folder, f)), f)
            Next
            Assert.False(File.Exists(Path.Combine(folder, "Updater_PS.exe")))
        Finally
            If Not program.HasExited Then program.Kill()
            program.WaitForExit()
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
