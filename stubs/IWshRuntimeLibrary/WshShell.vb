' Stand-in for the Windows Script Host object model (COM library IWshRuntimeLibrary), which
' does not exist outside Windows. It holds only the members that DateCalc calls: a shortcut
' is saved as a plain-text file of its properties, not as a Windows .lnk file.
Public Class WshShell

    Public Function CreateShortcut(ByVal PathLink As String) As Object
        Return New WshShortcut(PathLink)
    End Function

End Class

Public Class WshShortcut

    Private ReadOnly fullName As String

    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""
    Public Property IconLocation As String = ""
    Public Property Description As String = ""

    Friend Sub New(ByVal path As String)
        fullName = path
    End Sub

    ' Writes the shortcut's properties to its file, one "Name=value" line each
    Public Sub Save()
        IO.File.WriteAllLines(fullName, {"TargetPath=" & TargetPath, "Arguments=" & Arguments,
                                         "IconLocation=" & IconLocation, "Description=" & Description})
    End Sub

End Class
