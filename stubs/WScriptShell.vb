' Stand-in for the Windows Script Host's WScript.Shell COM object, which this machine lacks.
' Mono's CreateObject finds it by its ProgId; Save writes Name=value lines, not a real .lnk.
<Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function SpecialFolders(ByVal name As String) As String
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut With {.FullName = path}
    End Function
End Class

Public Class WshShortcut
    Public FullName, Description, TargetPath, Arguments, IconLocation As String

    Public Sub Save()
        IO.File.WriteAllLines(FullName, {"Description=" & Description, "TargetPath=" & TargetPath,
                                         "Arguments=" & Arguments, "IconLocation=" & IconLocation})
    End Sub
End Class
