Imports DateCalc

' Jobs 4 (interval calculator), 5 (reset), 6 (delete log), 7 (Windows calculator) and 9 (view log)
Public Class LogTests

    ''' <summary>
    ''' Fixed dates let the weekday names written to the log be compared as text. The 1st and the
    ''' 10th of January are 9 days apart.
    ''' </summary>
    Private ReadOnly first As New Date(2026, 1, 1), tenth As New Date(2026, 1, 10)

    ' Clicks the two dates of an interval
    Private Sub ClickPair(ByVal form As Form1, ByVal date1 As Date, ByVal date2 As Date)
        ' In interval mode, the first click holds the start date and the second click is counted
        ' against it, as the "First Date:" label in the first test shows.
        ClickDate(form, date1)
        ClickDate(form, date2)
    End Sub

    <Fact>
    Public Sub IntervalsAreCountedAndLoggedWithTheRunningTotal()
        Dim form As Form1 = StartForm()
        ' USB mode supplies a temporary folder that Dates.inf is written into and then read back
        ' from.
        Dim drive As String = UsbMode(form)
        form.intervalRadioButton.PerformClick()
        ClickDate(form, first)
        Assert.Equal("First Date: " & first.ToShortDateString, form.resultLabel.Text)
        ' 10 - 1 = 9 days between the two dates, not counting the end day.
        ClickDate(form, tenth)
        Dim between As String = " days between " & first.ToShortDateString & " and " & tenth.ToShortDateString
        Assert.Equal("There are 9" & between, form.resultLabel.Text)
        ' With boundary days counted, the same pair gives 9 + 1 = 10.
        form.boundaryRadioButton.PerformClick()
        ClickPair(form, first, tenth)
        Assert.Equal("There are 10" & between, form.resultLabel.Text)
        ' From the 10th to the 14th is 4 days, plus the boundary day, which gives 5. The running
        ' total goes from 10 to 15.
        ClickPair(form, tenth, tenth.AddDays(4))
        ' Plain intervals are logged with no sign and a blank total. Boundary intervals carry a
        ' plus sign and the running total in brackets. Day names follow the en-AU long date form.
        Assert.Equal({"Start Date                   Interval   Total   End Date", LogSeparator,
                      "Thursday, 1 January 2026    " & vbTab & "    9" & vbTab & "     " & vbTab & "Saturday, 10 January 2026",
                      "Thursday, 1 January 2026    " & vbTab & "  +10" & vbTab & " (10)" & vbTab & "Saturday, 10 January 2026",
                      "Saturday, 10 January 2026   " & vbTab & "   +5" & vbTab & " (15)" & vbTab & "Wednesday, 14 January 2026"},
                     IO.File.ReadAllLines(drive & "Dates.inf"))
        form.Close()
    End Sub

    <Fact>
    Public Sub AnEndBeforeTheStartIsAnErrorAndNotLogged()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        form.intervalRadioButton.PerformClick()
        ' When the end comes before the start, the label shows an error, no log file is created
        ' and no date is bolded.
        ClickPair(form, tenth, first)
        Assert.Equal("Error: End date must be later than Start date.", form.resultLabel.Text)
        Assert.False(IO.File.Exists(drive & "Dates.inf"))
        Assert.Empty(form.calendar.BoldedDates)
        ' With the boundary days, end-first pairs one day apart or more leave the total as it was
        form.boundaryRadioButton.PerformClick()
        ' A valid boundary pair comes first: 10 days, giving a total of 10.
        ClickPair(form, first, tenth)
        For Each start As Date In {first.AddDays(1), tenth}
            ClickPair(form, start, first)
            Assert.Equal("Error: End date must be later than Start date.", form.resultLabel.Text)
        Next
        ' The 1st to the 2nd of January with the boundary day is 2 days. The total rises from 10
        ' to 12, which shows that the refused pairs added nothing.
        ClickPair(form, first, first.AddDays(1))
        ' Under the two header lines: the first good pair, then the last one
        Dim log() As String = IO.File.ReadAllLines(drive & "Dates.inf")
        ' Header, separator, the 10-day line and the 2-day line make four lines.
        Assert.Equal(4, log.Length)
        Assert.EndsWith(vbTab & "   +2" & vbTab & " (12)" & vbTab & "Friday, 2 January 2026", log.Last())
        form.Close()
    End Sub

    <Fact>
    Public Sub ResetClosesTheLogOnceAndRestartsTheValues()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        form.daysTextBox.Text = "5"
        ' An add-days step first makes the counter non-zero, so the reset has both the counter and
        ' the running total to restart.
        ClickDate(form, Date.Today)
        form.boundaryRadioButton.PerformClick()
        ClickPair(form, first, tenth)
        form.defaultRadioButton.PerformClick()
        form.ResetToolStripMenuItem.PerformClick()
        ' Reset is clicked twice to show that the closing separator is written only once.
        form.ResetToolStripMenuItem.PerformClick()
        ' One separator under the header, and one closing the session however often Reset is used
        Assert.Equal(LogSeparator, IO.File.ReadAllLines(drive & "Dates.inf").Last())
        Assert.Equal(2, IO.File.ReadAllLines(drive & "Dates.inf").Count(Function(line) line = LogSeparator))
        Assert.Equal(0, GetField(form, "counter"))
        Assert.Equal(0, GetField(form, "runningTotal"))
        ' After the reset, today is both the start date and the only bolded date.
        Assert.Equal(Date.Today, GetField(form, "startDate"))
        Assert.Equal({Date.Today}, form.calendar.BoldedDates)
        form.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheLogAndRestartsTheTotal()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        form.boundaryRadioButton.PerformClick()
        ClickPair(form, first, tenth)
        ' Delete removes Dates.inf from the drive folder.
        form.deleteToolStripMenuItem.PerformClick()
        Assert.False(IO.File.Exists(drive & "Dates.inf"))
        ' Through Add or Subtract Days and back, the total stays restarted
        form.defaultRadioButton.PerformClick()
        form.boundaryRadioButton.PerformClick()
        ' After the delete, a 2-day pair shows "(2)" rather than "(12)", so the earlier 10 was
        ' dropped. The bracketed total is right-aligned in five characters, as "  (2)" and " (10)"
        ' show.
        ClickPair(form, first, first.AddDays(1))
        Assert.EndsWith(vbTab & "   +2" & vbTab & "  (2)" & vbTab & "Friday, 2 January 2026", IO.File.ReadAllLines(drive & "Dates.inf").Last())
        form.Close()
    End Sub

    <Fact>
    Public Sub CalculatorAndLogViewerShowWhyTheyCannotOpen()
        Dim form As Form1 = StartForm()
        Dim drive As String = UsbMode(form)
        ' The test needs only a reported failure with the "Error: " prefix, not a particular
        ' message.
        form.CalcToolStripMenuItem.PerformClick()
        Assert.StartsWith("Error: ", form.resultLabel.Text)
        form.EditToolStripMenuItem1.PerformClick()
        ' Before any Dates.inf exists, the viewer item reports that instead of opening anything.
        Assert.Equal("File ""Dates.inf"" has not yet been created.", form.resultLabel.Text)
        ' Once an empty file exists, the item goes on to open it, and a failure at that point
        ' carries the "Error: " prefix.
        IO.File.WriteAllText(drive & "Dates.inf", "")
        form.EditToolStripMenuItem1.PerformClick()
        Assert.StartsWith("Error: ", form.resultLabel.Text)
        form.Close()
    End Sub

End Class
