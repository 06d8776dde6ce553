Imports DateCalc

' Job 13 (help)
Public Class HelpTests

    <Fact>
    Public Sub ContentsOpensDatesChmFromTheProgramFolder()
        ' A help viewer that records what it is asked to open
        Dim temp As String = NewFolder()
        Dim viewer As String = IO.Path.Combine(temp, "viewer")
        Dim opened As String = IO.Path.Combine(temp, "opened")
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & opened & """" & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)

        Dim form As Form1 = StartForm()
        form.ContentsToolStripMenuItem.PerformClick()
        For tries As Integer = 1 To 50
            If IO.File.Exists(opened) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({ProgramFolder & "/Dates.chm"}, IO.File.ReadAllLines(opened))

        ' Mono's Help.ShowHelpIndex starts no viewer: the index is handed the same file
        form.HelpProvider1.HelpNamespace = Nothing
        form.IndexToolStripMenuItem.PerformClick()
        Assert.Equal(ProgramFolder & "\Dates.chm", form.HelpProvider1.HelpNamespace)
        form.Close()
    End Sub

End Class
