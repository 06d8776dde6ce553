Imports DateCalc

' Jobs 2 (add or subtract days) and 3 (days box check)
Public Class AddDaysTests

    ''' <summary>
    ''' All expected dates are counted from today, because the form starts with today as its one
    ''' bolded date.
    ''' </summary>
    Private ReadOnly today As Date = Date.Today

    <Fact>
    Public Sub ClickingTheBoldedDateAddsTheDaysAndCounts()
        Dim form As Form1 = StartForm()
        form.daysTextBox.Text = "5"
        ' Clicking the bolded date applies the days box to it. Today +5 moves the bold mark to
        ' today+5, which becomes the date for the next click.
        ClickDate(form, today)
        Assert.Equal(today.ToLongDateString & " +5 days = " & today.AddDays(5).ToLongDateString, form.resultLabel.Text)
        Assert.Equal({today.AddDays(5)}, form.calendar.BoldedDates)

        form.daysTextBox.Text = "-3"
        ' Applying -3 to today+5 gives today+2. The counter then holds 2, the sum of 5 and -3.
        ClickDate(form, today.AddDays(5))
        Assert.Equal(today.AddDays(5).ToLongDateString & " -3 days = " & today.AddDays(2).ToLongDateString, form.resultLabel.Text)
        Assert.Equal({today.AddDays(2)}, form.calendar.BoldedDates)
        Assert.Equal(2, GetField(form, "counter"))
        ' A click on the checked Add or Subtract Days button keeps the counter
        form.defaultRadioButton.PerformClick()
        Assert.Equal(2, GetField(form, "counter"))
        form.Close()
    End Sub

    <Fact>
    Public Sub TheCounterStaysWithinAThousandDaysEitherWay()
        Dim form As Form1 = StartForm()
        form.daysTextBox.Text = "1000"
        ' Exactly 1000 days is still accepted, so the counter reaches 1000. One more day would
        ' make 1001, which is refused and resets the counter to 0.
        ClickDate(form, today)
        Assert.Equal(1000, GetField(form, "counter"))
        form.daysTextBox.Text = "1"
        ClickDate(form, today.AddDays(1000))
        Assert.Equal("Maximum days (1000) exceeded. System reset to default.", form.resultLabel.Text)
        Assert.Equal(0, GetField(form, "counter"))

        form.daysTextBox.Text = "-1000"
        ' The same limit holds going backwards. A step of -1000 is taken, but a further -1 (a
        ' total of -1001) resets the counter.
        ClickDate(form, today.AddDays(1000))
        Assert.Equal(-1000, GetField(form, "counter"))
        form.daysTextBox.Text = "-1"
        ClickDate(form, today)
        Assert.Equal("Maximum days (1000) exceeded. System reset to default.", form.resultLabel.Text)
        Assert.Equal(0, GetField(form, "counter"))
        form.Close()
    End Sub

    <Fact>
    Public Sub ANonBoldedDateRestartsTheCounter()
        Dim form As Form1 = StartForm()
        form.daysTextBox.Text = "5"
        ClickDate(form, today)
        ' Today-7 is not the bolded today+5, so the click starts over. The new date is bolded and
        ' becomes startDate, the counter returns to 0, and the result and days box are cleared.
        ClickDate(form, today.AddDays(-7))
        Assert.Equal("", form.resultLabel.Text)
        Assert.Equal({today.AddDays(-7)}, form.calendar.BoldedDates)
        Assert.Equal(0, GetField(form, "counter"))
        Assert.Equal(today.AddDays(-7), GetField(form, "startDate"))
        Assert.Equal("", form.daysTextBox.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub TheDaysBoxTakesAnIntegerOrBlank()
        Dim form As Form1 = StartForm()
        form.daysTextBox.Text = "2.5"
        ' The value 2.5 is not an integer, so the handler cancels and sets the error text. A blank
        ' box then clears that error.
        Assert.True(Refuses(form, "daysTextBox_Validating"))
        Assert.Equal("Days must be an integer or blank.", form.ErrorProvider1.GetError(form.daysTextBox))
        form.daysTextBox.Text = ""
        Assert.False(Refuses(form, "daysTextBox_Validating"))
        Assert.Equal("", form.ErrorProvider1.GetError(form.daysTextBox))
        form.daysTextBox.Text = "-12"
        ' A leading minus sign passes, because negative days subtract.
        Assert.False(Refuses(form, "daysTextBox_Validating"))
        ' Ctrl+X, as the box hands it on to the form's menus, is left to the box to cut
        Dim cut As Message = Message.Create(form.daysTextBox.Handle, &H100, New IntPtr(Keys.X), IntPtr.Zero)
        Assert.False(CallMember(form.daysTextBox, "ProcessCmdKey", cut, Keys.Control Or Keys.X))
        Assert.True(form.Visible)
        form.Close()
    End Sub

End Class
