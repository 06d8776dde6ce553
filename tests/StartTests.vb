Imports DateCalc

' Jobs 1 (start) and 14 (about)
Public Class StartTests

    <Fact>
    Public Sub StartsForm1AsMainFormInComputerMode()
        ' MainForm is read through its getter by reflection. It starts as Nothing, and
        ' OnCreateMainForm sets it to a new Form1.
        Dim application As Object = Global.DateCalc.My.MyProject.Application
        Assert.Null(CallMember(application, "get_MainForm"))
        CallMember(application, "OnCreateMainForm")
        Assert.IsType(Of Form1)(CallMember(application, "get_MainForm"))

        Dim form As Form1 = StartForm()
        ' Once the form is loaded, the thread's culture is en-AU.
        Assert.Equal("en-AU", Threading.Thread.CurrentThread.CurrentCulture.Name)
        ' In COMPUTER mode, the base and log check boxes and the delete item are disabled, and
        ' today is bolded.
        Assert.Equal("COMPUTER", GetField(form, "startLocation"))
        Assert.False(form.baseCheckBox.Enabled)
        Assert.False(form.LogCheckBox.Enabled)
        Assert.False(form.deleteToolStripMenuItem.Enabled)
        Assert.Equal({Date.Today}, form.calendar.BoldedDates)
        form.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndOkClosesIt()
        Dim form As Form1 = StartForm()
        form.AboutToolStripMenuItem.PerformClick()
        Application.DoEvents()
        ' The menu click returns at once, so DoEvents lets the about box show before it is looked
        ' up among the open forms.
        Dim about As AboutBox1 = Application.OpenForms.OfType(Of AboutBox1)().Single()
        Assert.Equal("Version " & GetType(Form1).Assembly.GetName().Version.ToString, about.LabelVersion.Text)
        Assert.Equal("DateCalc", about.LabelProductName.Text)
        ' OK closes the box, and after DoEvents no about box is left open.
        about.OKButton.PerformClick()
        Application.DoEvents()
        Assert.Empty(Application.OpenForms.OfType(Of AboutBox1)())
        form.Close()
    End Sub

End Class
