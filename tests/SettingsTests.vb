Imports DateCalc

' Jobs 8 (exit), 15 (summary), 16 (save and restore values), 17 (hide the log) and 18 (start minimized)
Public Class SettingsTests

    Private ReadOnly first As New Date(2026, 1, 1)
    ''' <summary>
    ''' Start dates in Settings.ini are written in en-AU short date form.
    ''' </summary>
    Private ReadOnly australian As New Globalization.CultureInfo("en-AU")

    <Fact>
    Public Sub ExitWritesTheSettingsClosesTheLogAndWritesTheLaunchersOnce()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        form.boundaryRadioButton.PerformClick()
        ClickDate(form, first)
        ' A 10-day boundary interval sets the running total to 10 before the exit.
        ClickDate(form, first.AddDays(9))
        form.ExitToolStripMenuItem.PerformClick()

        ' Settings.ini gets one Key|value line per slot, eleven in all. StartDate stays today
        ' because interval clicks do not move it, and Running holds the 10.
        Assert.Equal({"Save|False", "Reminder|", "RemParms|", "StartDate|" & Date.Today.ToString("d", australian), "Counter|0", "EndDate|",
                      "Running|10", "Message|", "Timer| /Time:10", "Minimize|False", "Hide|SHOW"}, IO.File.ReadAllLines(drive & "Settings.ini"))
        Assert.Equal(LogSeparator, IO.File.ReadAllLines(drive & "Dates.inf").Last())
        ' The shortcut is saved as Name=value lines. Its arguments quote the program folder from
        ' its fourth character on, followed by DateCalc.exe, after the script name.
        Assert.Equal({"TargetPath=%windir%\system32\wscript.exe", "Arguments=//E:vbscript Start_HFV.adm """ & Mid(ProgramFolder, 4) & "\DateCalc.exe""",
                      "IconLocation=%windir%\system32\Shell32.dll,20", "Description=Starts Dates Calculator."}, IO.File.ReadAllLines(drive & "Start_Dates.lnk"))
        Dim script() As String = IO.File.ReadAllLines(drive & "Start_HFV.adm")
        Assert.StartsWith("'System file to start Dates & HFV.", script(0))
        Assert.Equal("On Error Resume Next", script(1))
        ' Only the script's first two lines and its 69th line, which closes an If block, are
        ' checked.
        Assert.Equal("End If", script(68))

        ' With the shortcut there, the next exit leaves the launchers alone
        IO.File.Delete(drive & "Start_HFV.adm")
        Dim again As Form1 = StartForm()
        UsbMode(again)
        ' myDrive points back at the first folder, which still holds Start_Dates.lnk. Closing the
        ' form rather than using Exit still writes the eleven settings lines.
        SetField(again, "myDrive", drive)
        again.Close()
        Assert.False(IO.File.Exists(drive & "Start_HFV.adm"))
        Assert.Equal(11, IO.File.ReadAllLines(drive & "Settings.ini").Length)

        ' A shortcut that cannot be written leaves the settings written all the same
        Dim blocked As Form1 = StartForm()
        Dim other As String = UsbMode(blocked)
        ' A directory with the shortcut's name makes the shortcut's file write fail.
        IO.Directory.CreateDirectory(other & "Start_Dates.lnk")
        blocked.Close()
        Assert.Equal(11, IO.File.ReadAllLines(other & "Settings.ini").Length)
    End Sub

    <Fact>
    Public Sub SavedValuesAndMinimizeComeBackAtTheNextStart()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        form.baseCheckBox.Checked = True
        ' Saving values and starting minimized are both ticked. MinimizeBox here is the form's
        ' check box.
        form.MinimizeBox.Checked = True
        ClickDate(form, first)
        form.daysTextBox.Text = "5"
        ' Clicking the bolded 1 January with 5 days gives a counter of 5 and an end date of 6
        ' January.
        ClickDate(form, first)
        form.boundaryRadioButton.PerformClick()
        ClickDate(form, first)
        ClickDate(form, first.AddDays(9))
        form.ExitToolStripMenuItem.PerformClick()
        Dim saved() As String = IO.File.ReadAllLines(drive & "Settings.ini")
        ' Slots 0, 3, 4, 5, 6 and 9 hold the save flag, start date, counter, end date, running
        ' total and minimize flag.
        Assert.Equal({"Save|True", "StartDate|" & first.ToString("d", australian), "Counter|5", "EndDate|Tuesday, 6 January 2026", "Running|10", "Minimize|True"},
                     saved.Where(Function(line, slot) {0, 3, 4, 5, 6, 9}.Contains(slot)))
        ' Saved values keep the log's session open
        Assert.NotEqual(LogSeparator, IO.File.ReadAllLines(drive & "Dates.inf").Last())

        ' The saved lines become the next load's $BLANK$Settings.ini.
        Dim nextStart As Form1 = StartWithSettings(saved)
        ' Load minimizes the window in the same branch; with no window manager under Xvfb, X keeps it
        ' in its normal state
        Assert.True(nextStart.MinimizeBox.Checked)
        ' On a stick, Load restores the saved values from what it has read
        UsbMode(nextStart)
        ' RestoreValues is called directly after setting USB mode, because this form loaded
        ' without a stick.
        CallMember(nextStart, "RestoreValues")
        Assert.Equal(first, GetField(nextStart, "startDate"))
        Assert.Equal(5, GetField(nextStart, "counter"))
        Assert.Equal(10, GetField(nextStart, "runningTotal"))
        ' The 1st of January plus the 5 counted days is the 6th, which becomes the only bolded
        ' date.
        Assert.Equal({first.AddDays(5)}, nextStart.calendar.BoldedDates)
        nextStart.Close()
    End Sub

    <Fact>
    Public Sub HidingTheLogIsStored()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        form.LogCheckBox.Checked = True
        form.LogCheckBox.Checked = False
        ' Ticking and then unticking leaves slot 10 at SHOW. Ticked at exit, it is stored as HIDE.
        Assert.Equal("SHOW", Settings(form)(10))
        form.LogCheckBox.Checked = True
        form.ExitToolStripMenuItem.PerformClick()
        Assert.Equal("Hide|HIDE", IO.File.ReadAllLines(drive & "Settings.ini")(10))
    End Sub

    <Fact>
    Public Sub TheSummaryListsTheValues()
        ' Host Language shows the current culture's English name, read here when the test runs.
        Dim lang As String = Globalization.CultureInfo.CurrentCulture.EnglishName
        Dim form As Form1 = StartForm()
        ' Writing slot 1 straight into the settings array gives the summary a reminder date, which
        ' it shows in long form.
        Settings(form)(1) = "24/12/2026"
        form.daysTextBox.Text = "5"
        ClickDate(form, Date.Today)
        form.ContextMenuStrip1.Show(form, New Drawing.Point(10, 10))
        Dim items = form.ContextMenuStrip1.Items.Cast(Of ToolStripMenuItem)()
        Assert.Equal({"Calculator Version:", "User:", "Authority:", "Host Language:", "Start Date:", "End Date:", "Days:", "Reminder:"},
                     items.Select(Function(item) item.Text))
        ' Each value sits in its item's ShortcutKeyDisplayString. Authority reads "Guest".
        Assert.Equal({GetType(Form1).Assembly.GetName().Version.ToString, Environment.UserName, "Guest", lang,
                      Date.Today.ToLongDateString, Date.Today.AddDays(5).ToLongDateString, "5", "Thursday, 24 December 2026"},
                     items.Select(Function(item) item.ShortcutKeyDisplayString))
        ' The version, user and reminder items carry images.
        Assert.All({0, 1, 7}, Sub(i) Assert.NotNull(items(i).Image))
        form.ContextMenuStrip1.Close()
        form.Close()
    End Sub

End Class
