Imports DateCalc

' Jobs 10 (reminder dialog), 11 (reminder sound) and 12 (reminder alert)
Public Class ReminderTests

    Private ReadOnly today As String = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)

    <Fact>
    Public Sub DueReminderStartsEventTimerWithMessageSoundAndTimeout()
        Dim form As Form1 = StartWithSettings("Reminder|" & today, "Message|Call home", "RemParms| /Sound:ding.wav", "Timer| /Time:12")
        Dim timer As Process = Nothing, commandLine As String = ""
        For tries As Integer = 1 To 50
            For Each folder As String In IO.Directory.GetDirectories("/proc")
                Try
                    Dim text As String = IO.File.ReadAllText(folder & "/cmdline").Replace(ChrW(0), " ")
                    If text.Contains("EventTimer.exe /Name:Reminder") Then
                        commandLine = text
                        timer = Process.GetProcessById(CInt(IO.Path.GetFileName(folder)))
                    End If
                Catch ex As Exception
                    ' Not a process, or one that has ended
                End Try
            Next
            If timer IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(timer)
        timer.Kill()
        Assert.EndsWith(IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location) & "\EventTimer.exe /Name:Reminder /Top: Call home /Sound:ding.wav /Time:12 ",
                        commandLine)
        Assert.Equal("", form.resultLabel.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub DueReminderWithoutMessageIsRefused()
        Dim form As Form1 = StartWithSettings("Reminder|" & today)
        Assert.Equal("ERROR: Unable to set Reminder, no message found.", form.resultLabel.Text)
        form.Close()
    End Sub

End Class
