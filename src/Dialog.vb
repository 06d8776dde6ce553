' Collects reminder details in a modal form: a date, a reminder text of up to 49 characters, a
' time in seconds of at least 10, and an optional sound file. Each text box's Validating handler
' cancels the focus change and shows an ErrorProvider message when input fails. Load sets
' infoLabel to the date order the current culture uses, and the date error message reads that
' label, so Load must run first. Browse stores the chosen file as a relative path prefixed with "
' /Sound:" in soundTextBox.Tag and shows it without that prefix.
Imports System.Media
Imports System.Windows.Forms

Imports System


Public Class Dialog
    ''' <summary>
    ''' Program folder, used as the file chooser's starting folder and as the folder every chosen
    ''' sound file must lie under.
    ''' </summary>
    Private myLocation As String = My.Application.Info.DirectoryPath

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The result is set before closing so the caller of ShowDialog reads OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dateTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dateTextBox.Validating
        Dim tempDate As Date
        ' Characters 1 to 10 of "(dd/mm/year)" give "dd/mm/year" without the parentheses; this
        ' relies on Load having set the label.
        Dim typeFormat As String = infoLabel.Text.Substring(1, 10)

        ' TryParse uses the current culture, the same one Load probes to pick the label text.
        If Not DateTime.TryParse(dateTextBox.Text, tempDate) Then
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
            ErrorProvider1.SetError(Me.dateTextBox, "Date must be in " & typeFormat & " format.")
        Else
            ' Clear removes the error from every control on the provider, not only from this box.
            ErrorProvider1.Clear()
            e.Cancel = False
        End If
    End Sub

    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        errorLabel.Text = ""
        Me.Text = "Reminder Information:"
        ToolTip1.SetToolTip(Me, "Today: " & Date.Now.ToLongDateString)

        'change text displayed by infoLabel according to date format used:
        Dim thisDate As Date = CDate("06/07/2008")
        ' CDate reads "06/07/2008" with the current culture; a day-first culture gives 6 July, so
        ' the day is 6, while a month-first culture gives 7 June, so the day is 7.
        Dim dayOfMonth As Integer = DatePart(DateInterval.Day, thisDate)
        If dayOfMonth = 6 Then
            infoLabel.Text = "(dd/mm/year)"
        Else
            infoLabel.Text = "(mm/dd/year)"
        End If
    End Sub

    Private Sub reminderTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles reminderTextBox.Validating
        ' A text of 49 characters passes and one of 50 fails.
        If reminderTextBox.Text.Length > 49 Then
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
            ErrorProvider1.SetError(Me.reminderTextBox, "Maximum text length exceeded (49 characters)")
        Else
            ErrorProvider1.Clear()
            e.Cancel = False
        End If
    End Sub

    Private Sub browseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browseButton.Click

        Application.DoEvents()
        OpenFileDialog1.InitialDirectory = myLocation
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "wmp Files (*.wav;*.wma)|*.wav;*.wma|mp3 Files (*.mp3)|*.mp3|aiff Files (*.aiff)|*.aiff|All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim fname As String = OpenFileDialog1.FileName
            Application.DoEvents()

            ' Only files under the program folder are accepted, compared without regard to case. The
            ' separator after the folder keeps out a sibling folder whose name only begins with it.
            If Not fname.StartsWith(myLocation.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar, StringComparison.CurrentCultureIgnoreCase) Then
                soundTextBox.Text = ""
                errorLabel.Text = "Error: files can only be selected from default folder."
                System.Media.SystemSounds.Beep.Play()
            ElseIf fname.EndsWith(".exe", StringComparison.CurrentCultureIgnoreCase) _
                Or fname.EndsWith(".chm", StringComparison.CurrentCultureIgnoreCase) _
                Or fname.EndsWith(".inf", StringComparison.CurrentCultureIgnoreCase) _
                 Or fname.EndsWith(".txt", StringComparison.CurrentCultureIgnoreCase) Then
                ' Reached only for names ending in .exe, .chm, .inf or .txt; any other extension
                ' goes on to the Else branch.
                soundTextBox.Text = ""
                errorLabel.Text = "Error: only audio files can be selected for playing."
                System.Media.SystemSounds.Beep.Play()
            Else
                errorLabel.Text = ""
                ' The folder prefix is removed without regard to case, so with folder C:\App and
                ' file C:\app\sounds\a.wav the Tag becomes " /Sound:sounds\a.wav" and the Text
                ' becomes "sounds\a.wav".
                soundTextBox.Tag = " /Sound:" & Replace(OpenFileDialog1.FileName, myLocation & "\", "", , , CompareMethod.Text)
                soundTextBox.Text = Replace(soundTextBox.Tag.ToString, " /Sound:", "", , , CompareMethod.Text)
            End If
        End If

        OpenFileDialog1.Dispose()
    End Sub

    Private Sub TimeTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TimeTextBox.Validating
        Dim seconds As Integer
        ' Confirms that the value is an Integer and not a null reference.
        If Not Integer.TryParse(TimeTextBox.Text, seconds) Then
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
            ErrorProvider1.SetError(Me.TimeTextBox, "Time must be an integer")

        ElseIf seconds < 10 Then
            ' Values of 10 and above pass; zero and negative numbers are rejected here.
            System.Media.SystemSounds.Beep.Play()
            e.Cancel = True
            ErrorProvider1.SetError(Me.TimeTextBox, "Time must be more than 10 seconds")
        Else
            ' Clears the error, if any, in the error provider.
            ErrorProvider1.Clear()
            e.Cancel = False
        End If
    End Sub
End Class
