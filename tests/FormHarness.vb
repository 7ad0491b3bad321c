''' <summary>
''' Opens Form1 as the program does, in an empty working folder of its own that holds the
''' given files, and pumps its messages so that its timers and workers run.
''' </summary>
Public Class FormHarness
    Implements IDisposable

    Public ReadOnly Form As LorreMex.Form1
    Public ReadOnly WorkFolder As String
    Private ReadOnly previousFolder As String = Environment.CurrentDirectory
    Private ReadOnly appFiles As New List(Of String)

    Public Sub New(ParamArray files As String())
        WorkFolder = Path.Combine(Path.GetTempPath(), "lorremex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(WorkFolder)
        Environment.CurrentDirectory = WorkFolder
        For Each name In files
            File.WriteAllText(name, "contents of " & name)
        Next
        ' As under a debugger on Windows: a control touched from a worker thread throws.
        Control.CheckForIllegalCrossThreadCalls = True
        Form = New LorreMex.Form1()
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Pumps messages until done() holds or the seconds run out; returns done().</summary>
    Public Function Pump(done As Func(Of Boolean), Optional seconds As Double = 15) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        While Not done() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    ''' <summary>Chooses console, firmware and version as a user would; Nothing skips one.</summary>
    Public Sub Choose(console As String, Optional firmware As String = Nothing, Optional version As String = Nothing)
        Form.Console.SelectedItem = console
        If firmware IsNot Nothing Then Form.Firmware.SelectedItem = firmware
        If version IsNot Nothing Then Form.Version.SelectedItem = version
    End Sub

    ''' <summary>
    ''' The path that Form1 writes as appPath &amp; name: under Mono a backslash is part of a file's
    ''' name. Any file there is deleted now and when the test ends.
    ''' </summary>
    Public Function AppFile(name As String) As String
        Dim file = Application.StartupPath & name
        IO.File.Delete(file)
        appFiles.Add(file)
        Return file
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        appFiles.ForEach(AddressOf File.Delete)
        For Each open In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
        Form.Dispose()
        Environment.CurrentDirectory = previousFolder
        Directory.Delete(WorkFolder, True)
    End Sub
End Class
