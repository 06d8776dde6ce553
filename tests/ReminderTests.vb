Imports DateCalc

' Jobs 10 (reminder dialog), 11 (reminder sound) and 12 (reminder alert)
Public Class ReminderTests

    ''' <summary>
    ''' Reminder dates are stored as dd/MM/yyyy, so today is written with the invariant culture to
    ''' build a reminder that is already due.
    ''' </summary>
    Private ReadOnly today As String = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)

    ' The reminder's date, sound, message and timeout slots
    Private Function ReminderValues(ByVal form As Form1) As IEnumerable(Of String)
        ' Slots 1, 2, 7 and 8 hold the date, the sound argument, the message and the timeout
        ' argument. The indexed Where overload returns them in slot order.
        Return Settings(form).Where(Function(value, slot) {1, 2, 7, 8}.Contains(slot))
    End Function

    <Fact>
    Public Sub OkStoresTheFourValues()
        Dim form As Form1 = StartForm()
        ' WhenShown is armed before the menu click because the dialog is modal. The click blocks
        ' until the timer's action presses OK.
        WhenShown(Of Dialog)(Sub(d)
                                 d.reminderTextBox.Text = "Call home"
                                 d.dateTextBox.Text = "24/12/2026"
                                 d.soundTextBox.Text = "ding.wav"
                                 d.TimeTextBox.Text = "15"
                                 d.OK_Button.PerformClick()
                             End Sub)
        form.ReminderToolStripMenuItem.PerformClick()
        ' The sound and timeout are stored as ready-made EventTimer arguments with a leading
        ' space. The date and message are stored as typed.
        Assert.Equal({"24/12/2026", " /Sound:ding.wav", "Call home", " /Time:15"}, ReminderValues(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub DialogRulesAndCancelFromTheSummaryMenu()
        Dim form As Form1 = StartForm()
        ' Eleven slots in Settings.ini order, with a reminder already set so that Cancel has
        ' values to reset.
        SetField(form, "MySettings", {"False", "24/12/2026", " /Sound:ding.wav", "", "0", "", "0", "Call home", " /Time:15", "False", "SHOW"})
        Dim refused As New List(Of Boolean), dateError As String = Nothing, tabbedTo As Control = Nothing
        WhenShown(Of Dialog)(Sub(d)
                                 ' Tab from a valid message goes on to the next box, the date's
                                 d.reminderTextBox.Focus()
                                 d.SelectNextControl(d.reminderTextBox, True, True, True, True)
                                 tabbedTo = d.ActiveControl
                                 ' A message of 49 characters passes and one of 50 is refused.
                                 d.reminderTextBox.Text = New String("x"c, 49)
                                 refused.Add(Refuses(d, "reminderTextBox_Validating"))
                                 d.reminderTextBox.Text &= "x"
                                 refused.Add(Refuses(d, "reminderTextBox_Validating"))
                                 ' The date 31/02/2026 has the right shape but is refused, so the
                                 ' check needs a real calendar date and not just the pattern.
                                 d.dateTextBox.Text = "31/02/2026"
                                 refused.Add(Refuses(d, "dateTextBox_Validating"))
                                 dateError = d.ErrorProvider1.GetError(d.dateTextBox)
                                 d.dateTextBox.Text = "28/02/2026"
                                 refused.Add(Refuses(d, "dateTextBox_Validating"))
                                 ' A non-number and 9 are refused, while 10 passes.
                                 For Each timeout As String In {"ten", "9", "10"}
                                     d.TimeTextBox.Text = timeout
                                     refused.Add(Refuses(d, "TimeTextBox_Validating"))
                                 Next
                                 d.Cancel_Button.PerformClick()
                             End Sub)
        form.ContextMenuStrip1.Show(form, New Drawing.Point(10, 10))
        ' The summary menu's "Reminder:" item opens the same dialog, used here to reach Cancel.
        form.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Single(Function(item) item.Text = "Reminder:").PerformClick()
        Assert.Equal("dateTextBox", tabbedTo.Name)
        ' There is one entry per Refuses call, in order: 49 and 50 characters, the 31st and the
        ' 28th of February, then "ten", 9 and 10.
        Assert.Equal({False, True, True, False, True, True, False}, refused)
        Assert.Equal("Date must be in dd/mm/year format.", dateError)
        ' Cancel resets the reminder: an empty date and message, a lone space for the sound
        ' argument and the 10-second default timeout.
        Assert.Equal({"", " ", "", " /Time:10"}, ReminderValues(form))
        Assert.Equal("Reminder values now reset to default.", form.resultLabel.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub SoundsAreTakenFromTheProgramFolderOnly()
        ' A sound with the same name but outside the program folder, used for the refused-folder
        ' case.
        Dim other As String = IO.Path.Combine(NewFolder(), "ding.wav")
        ' Mono's file dialog gives paths joined with "/", so the program folder joined with "\" is
        ' not cut from a sound that is taken: the box shows its full path
        Dim picks As New Dictionary(Of String, String) From {
            {IO.Path.Combine(ProgramFolder, "ding.wav"), IO.Path.Combine(ProgramFolder, "ding.wav")},
            {IO.Path.Combine(ProgramFolder, "notes.txt"), "Error: only audio files can be selected for playing."},
            {other, "Error: files can only be selected from default folder."}}
        Dim form As Form1 = StartForm()
        For Each pick As KeyValuePair(Of String, String) In picks
            ' Each picked file is created empty so that the file dialog has a real file to select.
            IO.File.WriteAllText(pick.Key, "")
            Dim shown As String = Nothing
            WhenShown(Of Dialog)(Sub(d)
                                     ' The file dialog opens once the Sounds button is clicked
                                     WhenShown(Of Form)(Sub(files)
                                                            ' The inner WhenShown catches the file dialog opened
                                                            ' by browseButton. It types the path into the
                                                            ' dialog's name box and presses its open button,
                                                            ' reaching Mono's private controls by field name.
                                                            CType(GetField(d.OpenFileDialog1, "fileNameComboBox"), ComboBox).Text = pick.Key
                                                            CType(GetField(d.OpenFileDialog1, "openSaveButton"), Button).PerformClick()
                                                        End Sub)
                                     d.browseButton.PerformClick()
                                     ' A taken file fills soundTextBox and a refused one fills
                                     ' errorLabel, so joining the two gives one comparable string
                                     ' for every case.
                                     shown = d.soundTextBox.Text & d.errorLabel.Text
                                     d.Cancel_Button.PerformClick()
                                 End Sub)
            form.ReminderToolStripMenuItem.PerformClick()
            ' The file is deleted before the assert, so a failing case does not leave it in the
            ' program folder.
            IO.File.Delete(pick.Key)
            Assert.Equal(pick.Value, shown)
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub DueReminderStartsEventTimerWithMessageSoundAndTimeout()
        ' These Settings.ini lines set a reminder due today, with a message, sound and timeout, so
        ' loading the form is enough to start EventTimer.exe.
        Dim form As Form1 = StartWithSettings("Reminder|" & today, "Message|Call home", "RemParms| /Sound:ding.wav", "Timer| /Time:12")
        Dim timer As Process = Nothing, commandLine As String = ""
        For tries As Integer = 1 To 50
            ' Each /proc folder holds a process's NUL-separated command line. Replacing the NULs
            ' with spaces gives a line that can be searched as text.
            For Each folder As String In IO.Directory.GetDirectories("/proc")
                Try
                    Dim text As String = IO.File.ReadAllText(folder & "/cmdline").Replace(ChrW(0), " ")
                    If text.Contains("EventTimer.exe /Name:Reminder") Then
                        commandLine = text
                        ' The folder's name under /proc is the process id.
                        timer = Process.GetProcessById(CInt(IO.Path.GetFileName(folder)))
                    End If
                Catch ex As Exception
                    ' Not a process, or one that has ended
                End Try
            Next
            ' Up to 50 rounds of 100 ms, about five seconds, for the process to appear.
            If timer IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(timer)
        ' The process is killed before the asserts, so its window does not stay open whatever the
        ' outcome.
        timer.Kill()
        ' The trailing space is the NUL that ends the last argument. The message words and each
        ' option appear as separate arguments after the topmost flag.
        Assert.EndsWith(ProgramFolder & "\EventTimer.exe /Name:Reminder /Top: Call home /Sound:ding.wav /Time:12 ",
                        commandLine)
        ' A due reminder that has a message leaves the result label empty.
        Assert.Equal("", form.resultLabel.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub DueReminderWithoutMessageIsRefused()
        ' Only the date slot is set, so the due reminder has no message and an error is shown
        ' instead.
        Dim form As Form1 = StartWithSettings("Reminder|" & today)
        Assert.Equal("ERROR: Unable to set Reminder, no message found.", form.resultLabel.Text)
        form.Close()
    End Sub

End Class
