''' <summary>
''' Holds one process-wide version string, starting as "147", which ADM's Set button can overwrite.
''' </summary>
Public Class GlobalVariables
    Public Shared appVer As String = "147"
End Class
