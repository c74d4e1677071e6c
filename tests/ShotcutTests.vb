Public Class ShotcutTests
    Private Const Link As String = "Desktop/侠义道2网页版登陆器.lnk"
    Private Shared ReadOnly Expected As String() = {
        "Description=X2 web！",
        "TargetPath=C:\ProgramData\侠义道2激爽版\59c47529-a2a8-432a-b2b8-a0100f674a5b-108279629\jewel_xydii.exe ",
        "Arguments=url='http://webfiles.example/xydii_settings.xml',",
        "IconLocation=C:/ProgramData/侠义道2激爽版/59c47529-a2a8-432a-b2b8-a0100f674a5b-108279629/jewel_xydii.exe, 0"}

    ' Starts the built shotcut.exe as users do, under Xvfb with the given HOME, and presses Enter on
    ' the message box titled shotcut until the program ends; fails when no such box showed.
    Private Shared Sub Run(home As String)
        Dim start As New ProcessStartInfo("timeout")
        For Each arg In {"60", "xvfb-run", "-a", "sh", "-c",
                "mono ""$0"" & p=$!; s=1; while kill -0 $p 2>/dev/null; do xdotool search --name '^shotcut$' key Return && s=0; sleep 1; done; wait $p && exit $s",
                IO.Path.GetFullPath(AppContext.BaseDirectory & "../../../../src/bin/Debug/net48/shotcut.exe")}
            start.ArgumentList.Add(arg)
        Next
        start.Environment("HOME") = home
        start.Environment("MONO_IOMAP") = "all"
        Using program = Process.Start(start)
            Assert.True(program.WaitForExit(90000))
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub CreatesTheDesktopShortcut()
        Dim home = IO.Directory.CreateTempSubdirectory().FullName
        Run(home)
        Assert.Equal(Expected, IO.File.ReadAllLines(IO.Path.Combine(home, Link)))
    End Sub

    <Fact>
    Public Sub RerunReplacesTheSameShortcut()
        Dim home = IO.Directory.CreateTempSubdirectory().FullName
        IO.Directory.CreateDirectory(IO.Path.Combine(home, "Desktop"))
        IO.File.WriteAllText(IO.Path.Combine(home, Link), "TargetPath=C:\old.exe")
        Run(home)
        Assert.Equal(Expected, IO.File.ReadAllLines(IO.Path.Combine(home, Link)))
        Assert.Single(IO.Directory.GetFiles(IO.Path.Combine(home, "Desktop")))
    End Sub
End Class
