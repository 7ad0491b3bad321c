''' <summary>
''' The folder that the server stand-in serves: tests/run starts it and names the folder in
''' LORREMEX_SERVER_FOLDER. Files are named HOST/PATH, and drive.google.com/ID for a firmware id.
''' </summary>
Public Module ServerFolder
    Private ReadOnly Root As String = Environment.GetEnvironmentVariable("LORREMEX_SERVER_FOLDER")

    ''' <summary>Empties the folder, then serves the page that the connection check reads and the files given.</summary>
    Public Sub Serve(ParamArray files As (Name As String, Text As String)())
        For Each entry In Directory.GetFileSystemEntries(Root)
            If Directory.Exists(entry) Then Directory.Delete(entry, True) Else File.Delete(entry)
        Next
        For Each item In files.Append(("www.google.com/index.html", "<html></html>"))
            Dim file = Path.Combine(Root, item.Name)
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, item.Text)
        Next
    End Sub
End Module
