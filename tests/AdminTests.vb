''' <summary>
''' Opens the admin window by typing "$admin" into the version box, which the Go model choice and
''' the ticked box enable, then reads and writes the program's version through that window's
''' buttons. The version is put back to 147 because the update-check tests treat 147 as the running
''' version.
''' </summary>
Public Class AdminTests
    <Fact>
    Public Sub Admin_window_opens_from_the_version_box_and_gets_and_sets_the_version()
        Using h As New FormHarness()
            Dim f = h.Form
            h.Choose("PlayStation Portable - [PSP]", "6.30", "Go N1000")
            f.CheckPS.Checked = True
            f.SetPS.PerformClick()
            Assert.True(h.Pump(Function() f.WebPs_ver.Enabled, 8))
            f.WebPs_ver.Text = "$admin"
            Dim admin = Application.OpenForms.OfType(Of LorreMex.ADM)().Single()
            Assert.Equal("", f.WebPs_ver.Text)
            Try
                admin.GetBtn.PerformClick()
                Assert.Equal("147", admin.TextVer.Text)
                admin.TextVer.Text = "150"
                admin.SetBtn.PerformClick()
                admin.TextVer.Text = ""
                admin.GetBtn.PerformClick()
                Assert.Equal("150", admin.TextVer.Text)
            Finally
                LorreMex.GlobalVariables.appVer = "147"
            End Try
        End Using
    End Sub
End Class
