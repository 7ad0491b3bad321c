''' <summary>
''' Buttons read the shared appVer string into TextVer or overwrite it with TextVer's text.
''' </summary>
Public Class ADM

    Private Sub GetBtn_Click(sender As Object, e As EventArgs) Handles GetBtn.Click
        TextVer.Text = GlobalVariables.appVer
    End Sub

    Private Sub SetBtn_Click(sender As Object, e As EventArgs) Handles SetBtn.Click
        GlobalVariables.appVer = TextVer.Text
    End Sub
End Class
