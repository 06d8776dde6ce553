Imports System.IO ' Monitor filesystem changes, e.g. Directories, Files
Imports System.Management ' Manage filesystem objects, e.g. Drives
Imports System.ComponentModel ' Handling Events
Imports Microsoft.VisualBasic ' VB methods


Public Class Form1

    Dim counter As Integer
    Dim resultDate As Date
    Dim selectedDate As Date
    ''' <summary>
    ''' This field initializer runs before Form1_Load changes the culture. The round trip through
    ''' ToShortDateString only drops the time of day.
    ''' </summary>
    Dim startDate As Date = Date.Now.ToShortDateString
    Dim myLocation As String = My.Application.Info.DirectoryPath
    Dim strTag As String = ""
    Dim lines(1) As String
    Dim runningTotal As Integer = 0
    Dim i As Integer = 0
    Dim dateToUse As Date = Nothing
    Dim scriptLines(69) As String
    Dim MyCulture As Globalization.CultureInfo
    Dim lang As String = My.Application.Culture.EnglishName
    Dim authority As String = ""
    ''' <summary>
    ''' Settings slots: 0 Save, 1 Reminder, 2 RemParms, 3 StartDate, 4 Counter, 5 EndDate, 6
    ''' Running, 7 Message, 8 Timer, 9 Minimize, 10 Hide. Settings.ini is written in this index
    ''' order, and the loop in Form1_FormClosing expects exactly eleven entries.
    ''' </summary>
    Dim MySettings() As String = {False, Nothing, "", Date.Now.ToShortDateString(), 0, Date.Now.ToLongDateString, 0, Nothing, " /Time:10", "False", "SHOW"}
    Dim eSaved As Date = Nothing
    Dim startLocation As String = Nothing
    Dim myDrive As String = Nothing
    Dim appPath As String = Nothing
    Dim usbDict As New Dictionary(Of String, String)
    Dim rwDisk As String = Nothing


    ' Handles date selection on the calendar
    Private Sub calendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calendar.DateSelected

        ' Handles the "Add/Subtract Days" calculator
        If defaultRadioButton.Checked Then

            ' Increments or reset the counter
            Dim intNum As Integer
            Dim firstDate As Date
            ' Checks if first highlighted date must be reset
            For Each firstDate In calendar.BoldedDates
            Next
            Dim plusOrMinus As String = ""

            ' Makes sure daysTextBox is never blank
            If daysTextBox.Text = "" Then daysTextBox.Text = 0
            intNum = CInt(daysTextBox.Text)
            ' The running counter plus the new entry must stay within ±1000. For example, a
            ' counter of 990 plus 20 gives 1010, which resets the counter and clears EndDate.
            If (counter + intNum > 1000 Or counter + intNum < -1000) Then
                MySettings(5) = ""
                resultLabel.Text = "Maximum days (1000) exceeded. System reset to default."
                counter = 0
            Else
                ' Adds values and displays results
                resultDate = DateAdd(DateInterval.Day, intNum, e.Start.Date)
                MySettings(5) = resultDate.ToLongDateString
                If intNum < 0 Then plusOrMinus = " -" Else plusOrMinus = " +"
                resultLabel.Text = e.Start.ToLongDateString() & plusOrMinus & CStr(Math.Abs(intNum)) & " days = " & resultDate.ToLongDateString()
                calendar.RemoveAllBoldedDates()
                calendar.AddBoldedDate(resultDate)
                calendar.UpdateBoldedDates()
                calendar.SetDate(resultDate)
                eSaved = resultDate
                MySettings(3) = startDate.ToShortDateString()

                ' Stores value in Counter if first highlighted date = current date
                If firstDate = e.Start.ToLongDateString() Then
                    counter = counter + intNum
                Else
                    startDate = e.Start.ToShortDateString()
                    daysTextBox.Text = 0
                    counter = 0
                    MySettings(4) = 0
                    daysTextBox.Focus()
                    MySettings(5) = ""
                    calendar.SetDate(e.Start)
                    eSaved = e.Start
                    resultLabel.Text = ""
                    calendar.RemoveAllBoldedDates()
                    calendar.AddBoldedDate(e.Start)
                    calendar.UpdateBoldedDates()
                End If

                ' If first highlighted date = current date then show 0
                If daysTextBox.Text = 0 Then daysTextBox.Text = ""

            End If

            Return


        ' Handles the "Date Interval Calculator"
        Else

            ' Requires two dates to be selected
            calendar.AddBoldedDate(e.Start)
            calendar.UpdateBoldedDates()
            i = 0

            Dim dates As New ArrayList
            Dim date1 As Date, date2 As Date
            Dim thisResult As String, intervalDays As String

            For Each d As Date In calendar.BoldedDates

                ' Assigns highlighted dates to an ArrayList and keeps track of one or two selections
                If Not dates.Contains(d) Then
                    dates.Add(d)
                    i = i + 1
                    resultLabel.Text = "First Date: " & e.Start.ToShortDateString
                End If

                ' Calculates number of unselected days (plus regular boundaries)
                If i = 2 Then
                    date1 = CDate(dates(0))
                    date2 = CDate(dates(1))
                    thisResult = ""
                    ' DateDiff counts from the first date to the second. For example, start day 1
                    ' and end day 10 give 9.
                    intervalDays = CStr(DateDiff(DateInterval.Day, date1, date2))

                    ' Adds day boundaries
                    If boundaryRadioButton.Checked And date2 >= date1 Then
                        ' Including both end days adds one, so the 9 above becomes 10. Only these
                        ' inclusive intervals are added to the running total that is saved as
                        ' "Running".
                        intervalDays += 1
                        strTag = "+"
                        runningTotal = runningTotal + CDbl(intervalDays)
                        thisResult = runningTotal.ToString
                        MySettings(6) = thisResult

                        ' If not added, then this has no effect on final running totals
                    Else
                        strTag = ""
                        thisResult = ""
                    End If
                    ' The pair is cleared so that the next click starts a new pair.
                    dates.Clear()
                    calendar.RemoveAllBoldedDates()
                    calendar.UpdateBoldedDates()

                    ' A second date earlier than the first is an error: it is not logged, and it
                    ' leaves the running total as it was.
                    If date2 < date1 Then
                        resultLabel.Text = "Error: End date must be later than Start date."
                        Return
                    Else
                        ' Inclusive intervals are logged with a "+" tag and the running total.
                        ' Exclusive intervals are logged with neither.
                        WriteToLog(date1, (strTag & intervalDays), thisResult, date2)
                        resultLabel.Text = "There are " & intervalDays & " days between " & date1.ToShortDateString & " and " & date2.ToShortDateString
                    End If

                End If

            Next d

        End If

    End Sub


    ' Checks for and sets various values at startup
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Reset shares this handler with the radio buttons. The sender is what tells the two
        ' apart: under Mono, ResetToolStripMenuItem.Pressed stays False for the Ctrl+R shortcut.
        AddHandler ResetToolStripMenuItem.Click, AddressOf defaultRadioButton_CheckedChanged
        ' This takes the drive root of the program folder, for example "E:\" from
        ' "E:\Tools\Dates". It has the same form as DriveInfo.Name and as the usbDict keys.
        appPath = Mid(myLocation, 1, 3)
        startLocation = "COMPUTER"

        ' Temporarily sets current culture to "English (Australia)" (may improve formatting)
        MyCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        ' All dates that are displayed, saved to Settings.ini or parsed back use day-first en-AU
        ' formatting while the form is open. Stored dates must be read under this same culture.
        ' The original culture is put back in FormClosing.
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-AU", False)

        lines(0) = "Start Date                   Interval   Total   End Date"
        lines(1) = "-------------------------------------------------------------------------------"
        startLabel.Text = "Enter a number of days to add/subtract and then click a date."
        resultLabel.Text = ""

        ' Try to verify if this is a removable drive
        Dim drives() As DriveInfo = DriveInfo.GetDrives()
        Dim attributes As FileAccess = FileAccess.ReadWrite

        Try
            For Each drive As DriveInfo In drives
                If drive.DriveType = DriveType.Removable And drive.IsReady And attributes Then
                    If appPath = drive.Name Then
                        startLocation = "USB"
                        LogCheckBox.Enabled = True
                        baseCheckBox.Enabled = True
                        deleteToolStripMenuItem.Enabled = True
                        myDrive = drive.Name
                    End If
                End If
            Next
        Catch ex As Exception
            resultLabel.Text = "ERROR 150"
        End Try

        ' If not, try to draw WMI information in an attempt to get the bootable drive letter instead of using registry values
        If startLocation.Equals("COMPUTER") Then

            ' Sets a default bold date
            calendar.AddBoldedDate(Date.Now.ToShortDateString())

            ' Gets USB or U3 devices from WMI
            setU3Devices()

            ' Gets the R/W drive letter
            rwDisk = GetUSB(appPath)
            ' Only a matched CD-ROM root switches to USB mode. The logging and save options stay
            ' disabled otherwise.
            If Not rwDisk.Equals("$BLANK$") Then
                startLocation = "USB"
                LogCheckBox.Enabled = True
                baseCheckBox.Enabled = True
                deleteToolStripMenuItem.Enabled = True
            End If

            ' Sets the name of the startup drive
            myDrive = rwDisk

        End If

        ' Gets a value for the "Today" circle to display
        MySettings(5) = Date.Now.ToLongDateString

        ' Initialises focus for daysTextbox
        daysTextBox.Focus()

        ' Check for Settings.ini file settings
        Try
            If File.Exists(myDrive & "Settings.ini") Then
                For Each strLine As String In System.IO.File.ReadAllLines(myDrive & "Settings.ini")
                    If strLine.Contains("|") Then

                        ' Only the text between the first and second "|" is kept as the value. A
                        ' value that contains "|" would be cut short, which is why the reminder
                        ' message has its pipes replaced when the Reminder dialog is confirmed.
                        Dim strText() As String = Split(strLine, "|")
                        Dim strWhat As String = strText(0)

                        ' Unknown keys are ignored. If a key appears more than once, the later
                        ' line overrides the earlier one.
                        Select Case strWhat
                            Case "Save"
                                MySettings(0) = strText(1).Trim()

                            Case "Reminder"
                                MySettings(1) = strText(1).Trim()

                            Case "RemParms"
                                MySettings(2) = strText(1).TrimEnd()

                                ' Add an empty space as the reminder sound must have at least one character
                                If MySettings(2).EndsWith("/Sound:") Then
                                    MySettings(2) = " "
                                End If

                            Case "StartDate"
                                MySettings(3) = strText(1).Trim()
                                If MySettings(3) = "" Then MySettings(3) = Date.Now.ToShortDateString

                            Case "Counter"
                                MySettings(4) = strText(1).Trim()

                            Case "EndDate"
                                MySettings(5) = strText(1).Trim()

                            Case "Running"
                                MySettings(6) = strText(1).Trim()

                            Case "Message"
                                MySettings(7) = strText(1).Trim()

                            Case "Timer"
                                MySettings(8) = strText(1).TrimEnd()

                                ' Add an empty space as the alert timeout must have at least one character
                                If MySettings(8).EndsWith("/Time:") Then
                                    MySettings(8) = " "
                                End If

                            Case "Minimize"
                                MySettings(9) = strText(1).Trim()

                                ' Hide record of dates in Dates.inf
                            Case "Hide"
                                MySettings(10) = strText(1).Trim()

                        End Select

                    End If
                Next
            End If
        Catch ex As Exception
            resultLabel.Text = "ERROR  205"
        End Try

        ' Sets up MySettings Array values
        If MySettings(9) = "True" Then
            MinimizeBox.Checked = True
            WindowState = FormWindowState.Minimized
        Else
            MinimizeBox.Checked = False
            WindowState = FormWindowState.Normal
        End If

        ' Enables saving and loading of values
        If startLocation = "USB" Then
            ' Saved counter and dates are only restored when "Save" is stored as the exact text
            ' "True".
            If MySettings(0) = "True" Then
                baseCheckBox.Checked = True
                RestoreValues()
            Else
                calendar.AddBoldedDate(Date.Now.ToShortDateString)
            End If

            ' Sets checked state for LogCheckBox depending on Settings.ini "Hide|" value
            If MySettings(10) = "SHOW" Then
                LogCheckBox.Checked = False
            Else
                LogCheckBox.Checked = True
            End If

        End If
        calendar.UpdateBoldedDates()

        ' Provides a Reminder Alert
        Try
            If Date.TryParse(MySettings(1), dateToUse) Then
                ' Assigning the short date string back to a Date drops the time of day, so the
                ' comparison below works on whole days.
                dateToUse = dateToUse.ToShortDateString()
                ' Only run alert if EventTimer.exe is present
                If Date.Now.ToShortDateString >= dateToUse AndAlso File.Exists(myLocation & "\EventTimer.exe") Then
                    ' The command line is built as message, then sound switch, then time switch.
                    ' For example, "Call" & " " & " /Sound:x" & " " & " /Time:10".
                    Dim msg As String = MySettings(7) & " " & MySettings(2) & " " & MySettings(8)
                    If MySettings(7) <> "" Then
                        My.Application.DoEvents()
                        Shell(myLocation & "\EventTimer.exe /Name:Reminder /Top: " & msg, AppWinStyle.NormalFocus)
                    Else
                        resultLabel.Text = "ERROR: Unable to set Reminder, no message found."
                        System.Media.SystemSounds.Beep.Play()
                    End If
                End If
            End If

        Catch ex As Exception
            resultLabel.Text = "Error 240"
        End Try

        ' Lines for Autorun.inf file
        scriptLines(0) = "'System file to start Dates & HFV. Created on " & DateTime.Now.ToLongDateString & " @ " & Now.ToShortTimeString & " by DateCalc.exe"
        ' The generated script continues past any runtime error instead of stopping.
        scriptLines(1) = "On Error Resume Next"
        scriptLines(2) = "Set WshShell = CreateObject(""WScript.Shell"")"
        scriptLines(3) = "strDrive = Left(Wscript.ScriptFullName, 2) : strInstalled = ""NO"""
        scriptLines(4) = "strMsg = ""The 'Autorun.inf' file on this drive is "" : strTag = ""FALSE"""
        scriptLines(5) = "Const NORMAL_WINDOW = 1, ForReading = 1, TIMEOUT = 10, WINDOWS_FOLDER = 0"
        scriptLines(6) = "strExtra = ""(Microsoft NET 2 is not installed on this computer)"""
        scriptLines(7) = "AutorunFile = strDrive & ""\Autorun.inf"""
        scriptLines(8) = "Set objFSO = CreateObject(""Scripting.FileSystemObject"")"
        scriptLines(9) = "SysDir = objFSO.GetSpecialFolder(WINDOWS_FOLDER)"
        scriptLines(10) = "NetFx  = SysDir & ""\Microsoft.NET\Framework"""
        scriptLines(11) = "If objFso.FolderExists(NetFx) Then"
        scriptLines(12) = "    Set fc  = objFSO.GetFolder(NetFx)"
        scriptLines(13) = "    Set fsc = fc.Subfolders"
        scriptLines(14) = "    For Each subFolder in fsc"
        scriptLines(15) = "        strType = Mid(subFolder.Name,2,1)"
        scriptLines(16) = "        If IsNumeric(strType) Then"
        ' The second character of a framework folder name is its major version. For example,
        ' "v2.0.50727" gives "2", which counts as installed.
        scriptLines(17) = "            If strType >= 2 Then"
        scriptLines(18) = "                strInstalled = ""YES"" : strExtra = """" : Exit For"
        scriptLines(19) = "            End If"
        scriptLines(20) = "        End If"
        scriptLines(21) = "    Next"
        scriptLines(22) = "End If"
        scriptLines(23) = "Set objArgs = WScript.Arguments"
        scriptLines(24) = "If objArgs.Count > 0 Then"
        scriptLines(25) = "    strFile = LCase(objArgs(0))"
        scriptLines(26) = "    If strFile = ""manual"" Then"
        scriptLines(27) = "        If objFSO.FileExists(AutorunFile) Then"
        scriptLines(28) = "            If objFSO.Size > 0 Then"
        scriptLines(29) = "                Set objReadFile = objFSO.OpenTextFile(AutorunFile, ForReading)"
        scriptLines(30) = "                Do Until objReadFile.AtEndOfStream"
        scriptLines(31) = "                    strLine = objReadFile.ReadLine"
        scriptLines(32) = "                    If StrComp(strLine,""action=Start Hidden Files Viewer"",1) = 0 Then"
        scriptLines(33) = "                        strTag = ""OK"" : Exit Do"
        scriptLines(34) = "                    End If"
        scriptLines(35) = "                Loop"
        scriptLines(36) = "                objReadFile.Close()"
        scriptLines(37) = "            End If"
        scriptLines(38) = "            If strTag = ""FALSE"" Then"
        ' Popup waits TIMEOUT seconds. Flag 48 shows a warning icon and 64 an information icon.
        scriptLines(39) = "                WshShell.Popup strMsg & ""INFECTED."" & vbCRLF & strExtra,TIMEOUT,""Hidden Files Monitor"",48"
        scriptLines(40) = "            Else"
        scriptLines(41) = "                WshShell.Popup strMsg & ""valid."" & vbCRLF & strExtra,TIMEOUT,""Hidden Files Monitor"",64"
        scriptLines(42) = "            End If"
        scriptLines(43) = "        Else"
        scriptLines(44) = "            WshShell.Popup ""No 'Autorun.inf' detected on this drive."" & vbCRLF & strExtra,TIMEOUT,""Hidden Files Monitor"",64"
        scriptLines(45) = "        End If"
        scriptLines(46) = "        Wscript.Quit()"
        scriptLines(47) = "    Else"
        ' Any argument other than "manual" is treated as a program path relative to the drive
        ' root. With no argument, the Hidden Files Viewer is started.
        scriptLines(48) = "        U3 = ""\"" & strFile"
        scriptLines(49) = "    End If"
        scriptLines(50) = "Else"
        scriptLines(51) = "    U3 = ""\HFViewer\ShowHidden.exe"""
        scriptLines(52) = "End If"
        scriptLines(53) = "If strInstalled = ""YES"" Then"
        scriptLines(54) = "    Set colDrives = objFSO.Drives"
        scriptLines(55) = "    For Each objDrive In colDrives"
        scriptLines(56) = "        If objDrive.IsReady Then"
        ' FileSystemObject DriveType 4 is a CD-ROM. A ready CD drive labelled "U3" that holds the
        ' target file is preferred over the script's own drive.
        scriptLines(57) = "            If objDrive.DriveType = 4 And objDrive.VolumeName = ""U3"" Then"
        scriptLines(58) = "                cdDrive = objDrive.Path"
        scriptLines(59) = "                If objFSO.FileExists(cdDrive & U3) Then"
        scriptLines(60) = "                    strDrive = objDrive.Path : Exit For"
        scriptLines(61) = "                End If"
        scriptLines(62) = "            End If"
        scriptLines(63) = "        End If"
        scriptLines(64) = "    Next"
        scriptLines(65) = "    WshShell.Run Chr(34) & strDrive & U3 & Chr(34), NORMAL_WINDOW"
        scriptLines(66) = "Else"
        scriptLines(67) = "    WshShell.Popup strExtra & vbCRLF & ""This application cannot be started."",TIMEOUT,""Hidden Files Monitor"",64"
        scriptLines(68) = "End If"

        ' Sets user status
        If My.User.IsInRole("administrators") Then
            authority = "Administrator"
        Else
            authority = "Guest"
        End If

        calendar.ShowTodayCircle = True

    End Sub


    ' Validating event handler
    Private Sub daysTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles daysTextBox.Validating

        ' Performs standard validation
        If intervalRadioButton.Focused = False And boundaryRadioButton.Focused = False Then
            Dim text As String = daysTextBox.Text

            ' Specifies that it must be an integer
            Dim number As Integer
            ' A blank box counts as zero, so it passes validation.
            If text = "" Then text = 0
            If Not Integer.TryParse(text, number) Then
                System.Media.SystemSounds.Beep.Play()
                ' Marks field as invalid
                e.Cancel = True
                ErrorProvider1.SetError(daysTextBox, "Days must be an integer or blank.")

            Else
                ErrorProvider1.Clear()
                e.Cancel = False
            End If
        Else
            ErrorProvider1.Clear()
        End If

    End Sub


    ''''''''' FORM EVENTS '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Handles FormClosing event
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        My.Application.DoEvents()

        ' Create MySettings(4) Counter value depending on whether baseCheckBox is checked or not
        If baseCheckBox.Checked = True Then
            ' From here on, each slot holds a "Key|value" line ready for Settings.ini, so nothing
            ' after this point may read these slots as plain values.
            MySettings(0) = "Save|" & "True"
            MySettings(4) = "Counter|" & counter.ToString
            MySettings(5) = "EndDate|" & MySettings(5)
        Else
            MySettings(0) = "Save|" & "False"
            MySettings(4) = "Counter|0"
            MySettings(5) = "EndDate|"
        End If
        MySettings(1) = "Reminder|" & MySettings(1)
        MySettings(2) = "RemParms|" & MySettings(2)
        MySettings(3) = "StartDate|" & startDate.ToShortDateString
        MySettings(6) = "Running|" & runningTotal.ToString
        MySettings(7) = "Message|" & MySettings(7)
        MySettings(8) = "Timer|" & MySettings(8)
        If MinimizeBox.Checked = True Then
            MySettings(9) = "Minimize|" & "True"
        Else
            MySettings(9) = "Minimize|" & "False"
        End If

        ' Store hide/Show info
        MySettings(10) = "Hide|" & MySettings(10)

        ErrorProvider1.Clear()
        e.Cancel = False

        ' Saves Settings.ini flag settings and other values
        If startLocation.Equals("USB") Then

            ' Writes one blank line to Dates.inf if Save option not selected
            If File.Exists(myDrive & "Dates.inf") Then
                Try
                    Dim fText As String = File.ReadAllText(myDrive & "Dates.inf")
                    ' When values are not saved, the session in the log is closed with the same
                    ' single separator used by Reset.
                    If baseCheckBox.Checked = False And Not fText.TrimEnd.EndsWith("---") Then
                        ' Attributes are set to Normal before appending. Hidden is restored only
                        ' if the log is set to be hidden, otherwise the file is left visible.
                        File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Normal)
                        File.AppendAllText(myDrive & "Dates.inf", lines(1) & vbCrLf)
                        If LogCheckBox.Checked = True Then
                            File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Hidden)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            ' The file is deleted first so that the append-mode writer below always starts with an
            ' empty Settings.ini.
            If File.Exists(myDrive & "Settings.ini") Then File.Delete(myDrive & "Settings.ini")
            Dim sw As New IO.StreamWriter(myDrive & "Settings.ini", True)
            Dim intCount As Integer = 0
            Try

                ' The launchers are written in a Try of their own, so that a launcher that cannot be
                ' written still leaves the settings below written.
                Try
                    ' Creates the launcher script and shortcut, if absent
                    Dim myMenuFile As String = myDrive & "Start_HFV.adm"

                    ' Checks if it has already been created by HFV
                    If Not File.Exists(myDrive & "Start_Dates.lnk") Then

                        ' Creates a shortcut file on the drive with an icon consistent with other HFV launchers
                        Dim shell As New IWshRuntimeLibrary.WshShell
                        With CType(shell.CreateShortcut(myDrive & "Start_Dates.lnk"), IWshRuntimeLibrary.WshShortcut)
                            ' wscript runs the .adm file as VBScript because of the //E:vbscript
                            ' switch, not because of its file extension.
                            .TargetPath = "%windir%\system32\wscript.exe"

                            ' Mid(myLocation, 4) removes the drive root so the shortcut stores a
                            ' drive-relative path. The script then puts its own drive letter in front
                            ' of it, so the shortcut keeps working when the stick gets a different
                            ' letter.
                            .Arguments = "//E:vbscript Start_HFV.adm """ & Mid(myLocation, 4) & "\DateCalc.exe"""
                            .IconLocation = "%windir%\system32\Shell32.dll,20"
                            .Description = "Starts Dates Calculator."
                            .Save()
                        End With

                        ' Writes script to file
                        If File.Exists(myMenuFile) Then
                            ' An earlier exit saved the script as read-only, so its
                            ' attributes must be cleared before it can be deleted and rewritten.
                            File.SetAttributes(myMenuFile, FileAttributes.Normal)
                            File.Delete(myMenuFile)
                        End If
                        File.WriteAllLines(myMenuFile, scriptLines)
                        File.SetAttributes(myMenuFile, FileAttributes.ReadOnly Or FileAttributes.Hidden Or FileAttributes.System)

                    End If
                Catch ex As Exception
                End Try

                Do
                    sw.WriteLine(MySettings(intCount))
                    intCount += 1
                Loop Until intCount > 10 'Increment to match index.
                File.SetAttributes(myDrive & "Settings.ini", FileAttributes.Hidden)
                sw.Flush()
            Catch ex As Exception
            Finally
                sw.Close()
            End Try
        End If

        ' Reset system culture to previous defaults
        Threading.Thread.CurrentThread.CurrentCulture = MyCulture

        PictureBox1.Dispose()
        calendar.Dispose()

    End Sub

    ' Handles radiobutton selections
    Private Sub defaultRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boundaryRadioButton.Click, defaultRadioButton.Click, intervalRadioButton.Click

        ' On reset, writes one blank line to Dates.inf
        If sender Is ResetToolStripMenuItem Then

            If File.Exists(myDrive & "Dates.inf") Then
                Try
                    Dim fText As String = File.ReadAllText(myDrive & "Dates.inf")
                    ' A separator line is only appended when the log does not already end with
                    ' dashes, so repeated resets do not stack separators.
                    If Not fText.TrimEnd.EndsWith("---") Then
                        File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Normal)
                        File.AppendAllText(myDrive & "Dates.inf", lines(1) & vbCrLf)
                        If LogCheckBox.Checked = True Then
                            File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Hidden)
                        End If
                    End If
                Catch ex As Exception
                    resultLabel.Text = "Error 397 - " & ex.Message
                End Try
            End If

            ' Resets stored values
            counter = 0
            runningTotal = 0
            MySettings(3) = Date.Now.ToShortDateString
            startDate = Date.Now.ToShortDateString
            MySettings(4) = 0
            MySettings(5) = ""
            MySettings(6) = "0"

        End If

        ' Reset Calendar control
        calendar.RemoveAllBoldedDates()

        ' Re-enable or disable daysTextBox, and changes MenuStrip GUI items
        If defaultRadioButton.Checked = True Then
            ' A mode switch that is not a Reset keeps the current start date.
            If sender IsNot ResetToolStripMenuItem Then MySettings(3) = startDate.ToShortDateString
            ' RestoreValues reads the counter and running total back from their slots, so they
            ' are stored first: a click on the checked button or a deleted log keeps them current.
            MySettings(4) = counter.ToString
            MySettings(6) = runningTotal.ToString

            ' Changes "daysTextBox" to default value
            startLabel.Text = "Click a date and then enter a number of days to add/subtract."
            calendar.UpdateBoldedDates()
            RestoreValues()
            daysTextBox.Enabled = True
            daysTextBox.Focus()
            ToolTip1.SetToolTip(resultLabel, "Right-click for summary")
            ToolTip1.SetToolTip(calendar, "Click a non-highlighted" & vbNewLine & "date to restart counter")
            calendar.ShowTodayCircle = True
        Else
            MySettings(3) = Date.Now.ToShortDateString
            MySettings(4) = counter.ToString
            MySettings(6) = runningTotal.ToString
            startLabel.Text = "Select any two different dates to calculate the day interval"
            daysTextBox.Text = ""
            ' Interval mode uses only calendar clicks, so the days box is disabled.
            daysTextBox.Enabled = False
            ToolTip1.SetToolTip(resultLabel, "Click ""Log"" for summary.")
            ToolTip1.SetToolTip(calendar, "")
            calendar.SetDate(Date.Now)
            eSaved = Date.Now
            calendar.ShowTodayCircle = False
        End If
        resultLabel.Text = ""
        calendar.UpdateBoldedDates()

    End Sub


    ''''''''' PROCEDURES '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Outputs all results into the log file on the bootable drive
    Private Sub WriteToLog(ByVal value As Date, ByVal value1 As String, ByVal value2 As String, ByVal value3 As Date)

        ' Sets up lines array if it doesn't exist yet
        If startLocation.Equals("USB") Then
            ' A new log starts with the two header lines before the first entry is appended.
            If Not File.Exists(myDrive & "Dates.inf") Then File.WriteAllLines(myDrive & "Dates.inf", lines)

            Dim sw As New IO.StreamWriter(myDrive & "Dates.inf", True)
            ' These column widths line up with the header in lines(0). For example, "+10" becomes
            ' "  +10" and a total of 25 becomes " (25)".
            Dim firstSpace As String = value.ToLongDateString().PadRight(28, " ")
            Dim secondSpace As String = value1.PadLeft(5, " ")
            Dim thirdSpace As String = "     "
            ' Only "+" entries carry a running total. The others get five spaces so the end date
            ' stays in the same column.
            If value1.StartsWith("+") Then thirdSpace = ("(" & value2.Trim() & ")").PadLeft(5, " ")
            sw.WriteLine(firstSpace & vbTab & secondSpace & vbTab & thirdSpace & vbTab & value3.ToLongDateString)
            ' SetAttributes replaces all attributes. The hidden flag is applied again after every
            ' write and is only set when LogCheckBox is checked.
            If LogCheckBox.Checked = True Then File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Hidden)
            sw.Flush()
            sw.Close()

        End If

    End Sub


    ' Restores values on startup, reset, or new selection
    Private Sub RestoreValues()
        calendar.RemoveAllBoldedDates()

        ' Reads the startDate value
        Try
            ' An empty start date falls back to today. Parsing uses the en-AU culture set at load.
            If MySettings(3) = "" Then MySettings(3) = Date.Now.ToShortDateString
            startDate = CDate(MySettings(3))

        Catch ex As Exception
            resultLabel.Text = "Error 469 - invalid date: " & MySettings(3)
        End Try

        ' Reads counter value
        If Not Integer.TryParse(MySettings(4), counter) Then
            counter = 0
        End If
        runningTotal = CType(MySettings(6), Integer)

        ' Reads endDate value
        If MySettings(5) <> "" Then
            Try
                Dim endDate As Date = CDate(MySettings(5))
                calendar.SetDate(endDate)
                eSaved = endDate
                calendar.AddBoldedDate(endDate)
            Catch ex As Exception
                resultLabel.Text = "Error 485 - invalid date: " & MySettings(5)

            End Try
        Else
            calendar.AddBoldedDate(Date.Now.ToShortDateString)
            calendar.SetDate(Date.Now)
            eSaved = Date.Now
        End If

    End Sub


    ''''''''' MENU EVENTS '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Opens the Calculator program
    Private Sub CalcToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcToolStripMenuItem.Click
        My.Application.DoEvents()
        Try
            Shell("c:\windows\system32\calc.exe", AppWinStyle.NormalFocus)
        Catch ex As Exception
            resultLabel.Text = "Error: " & ex.Message
        End Try

    End Sub


    ' Closes the application program
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub


    ' Deletes the Dates.inf file
    Private Sub deleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteToolStripMenuItem.Click
        If File.Exists(myDrive & "Dates.inf") Then
            File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Normal)
            ' Attributes are reset first so that a read-only flag cannot block the delete.
            File.Delete(myDrive & "Dates.inf")
        End If
        ' The running total only describes the log, so it restarts with it.
        runningTotal = 0
    End Sub


    ' Opens the Dates.inf log file for viewing
    Private Sub EditToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem1.Click
        My.Application.DoEvents()
        If File.Exists(myDrive & "Dates.inf") Then
            Try
                Shell("c:\Windows\system32\Notepad.exe " & myDrive & "Dates.inf", AppWinStyle.NormalFocus)
            Catch ex As Exception
                resultLabel.Text = "Error: " & ex.Message
            End Try
        Else
            resultLabel.Text = "File ""Dates.inf"" has not yet been created."
        End If

    End Sub


    ' Sets values for a Reminder or sets one off if the startup date has expired
    Private Sub ReminderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReminderToolStripMenuItem.Click
        Dim myDialog As New Dialog
        myDialog.reminderTextBox.Focus()
        myDialog.reminderTextBox.Text = MySettings(7) ' Insert remembered message if it exists
        myDialog.soundTextBox.Text = MySettings(2).Replace(" /Sound:", "") ' Remove beginning tag if it exists
        myDialog.TimeTextBox.Text = MySettings(8).Replace(" /Time:", "") ' Remove beginning tag if it exists
        Dim timerValue As String = myDialog.TimeTextBox.Text

        ' Set onscreen definitions
        If MySettings(1) = "" Then
            myDialog.dateTextBox.Text = ""
            myDialog.ToolTip1.SetToolTip(myDialog.TimeLabel, "This Reminder will timeout on the" & vbCrLf & "selected date after " & timerValue & " seconds.")
        Else
            Try
                myDialog.dateTextBox.Text = MySettings(1) ' Insert remembered date if it exists
                Dim myDate As Date = CDate(MySettings(1))
                myDialog.ToolTip1.SetToolTip(myDialog.TimeLabel, "This Reminder will timeout on" & vbCrLf & myDate.ToLongDateString & vbCrLf & "after " & timerValue & " seconds")
            Catch ex As Exception
                resultLabel.Text = "Error 551 - " & ex.Message
            End Try

        End If

        ' Reset Reminder event if it has been updated
        If myDialog.reminderTextBox.Text = "" Then
            ' With no reminder message set, the last calculated end date is suggested when it lies
            ' after today.
            If eSaved.Date > Date.Now.Date Then
                myDialog.dateTextBox.Text = eSaved.ToShortDateString
                For Each conMenu As ToolStripMenuItem In ContextMenuStrip1.Items
                    If conMenu.ToString = "Reminder:" Then conMenu.ShortcutKeyDisplayString = eSaved.ToLongDateString
                Next
            End If
        End If

        ' Set Reminder Definitions
        If myDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Application.DoEvents()
            MySettings(1) = myDialog.dateTextBox.Text
            MySettings(2) = " /Sound:" & myDialog.soundTextBox.Text
            ' Pipes are replaced because Settings.ini values are split on "|".
            MySettings(7) = myDialog.reminderTextBox.Text.Replace("|", " ")
            MySettings(8) = " /Time:" & myDialog.TimeTextBox.Text
            resultLabel.Text = ""
        Else
            My.Application.DoEvents()
            ' Cancelling restores the default reminder values, including the 10 second timeout.
            MySettings(1) = ""
            MySettings(2) = " "
            MySettings(7) = ""
            MySettings(8) = " /Time:10"
            resultLabel.Text = "Reminder values now reset to default."
        End If

        ' Removes the event handler from the context menu item
        For Each conMenu As ToolStripMenuItem In ContextMenuStrip1.Items
            If conMenu.ToString = "Reminder:" Then
                ' This handler is also attached to the "Reminder:" item when the context menu
                ' opens, and it detaches itself after each use.
                RemoveHandler conMenu.Click, AddressOf ReminderToolStripMenuItem_Click
            End If
        Next
        myDialog.Dispose()

    End Sub


    ' Display help
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click

        ' Call chm contents help file
        My.Application.DoEvents()
        HelpProvider1.HelpNamespace = myLocation & "\Dates.chm"
        If File.Exists(HelpProvider1.HelpNamespace) Then Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub


    ' Display Help Index
    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click

        ' Call chm help index file
        My.Application.DoEvents()
        HelpProvider1.HelpNamespace = myLocation & "\Dates.chm"
        If File.Exists(HelpProvider1.HelpNamespace) Then Help.ShowHelpIndex(Me, HelpProvider1.HelpNamespace)

    End Sub


    ' About box
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        My.Application.DoEvents()
        AboutBox1.Show()
    End Sub


    ' Displays the context menu every time
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' Clears the ContextMenuStrip Item list
        ContextMenuStrip1.Items.Clear()

        ' Sets up the Array for the labels
        Dim ItemName() As String = {"Calculator Version:", "User:", "Authority:", "Host Language:", _
                                    "Start Date:", "End Date:", "Days:", "Reminder:"}
        Dim ItemString() As String
        Dim ItemImage() As Image

        ' Sets up images for string labels
        Dim myUserImage As Image = My.Resources.user.ToBitmap
        Dim myHelpImage As Image = My.Resources.help.ToBitmap

        ' Sets string labels
        Dim strReminder As String = MySettings(1)
        Dim myVersion As String = My.Application.Info.Version.ToString
        Dim userName As String = My.User.Name.Replace(My.Computer.Name & "\", "") ' Removes Computer name if it exists
        Dim wasDate As Date

        'Ensures that End Day is always blank on startup
        If MySettings(5) = startDate.ToLongDateString Then MySettings(5) = ""

        ' Get Reminder Date
        If Date.TryParse(strReminder, wasDate) Then
            strReminder = wasDate.ToLongDateString
        Else
            strReminder = Nothing
        End If
        ItemString = {myVersion, userName, authority, lang, startDate.ToLongDateString, MySettings(5), counter.ToString, strReminder}
        ItemImage = {My.Resources.calendar, myUserImage, Nothing, Nothing, Nothing, Nothing, Nothing, myHelpImage}

        Dim intLoadi As Integer = 0
        Do
            Dim summaryItem As New ToolStripMenuItem(ItemName(intLoadi), ItemImage(intLoadi))
            summaryItem.ShortcutKeyDisplayString = ItemString(intLoadi)
            ContextMenuStrip1.Items.Add(summaryItem)
            intLoadi = intLoadi + 1
        Loop Until intLoadi > 7

        ' Adds appropriate text to ToolTip
        For Each conMenu As ToolStripMenuItem In ContextMenuStrip1.Items
            If conMenu.ToString = "Reminder:" Then
                AddHandler conMenu.Click, AddressOf ReminderToolStripMenuItem_Click
                conMenu.ToolTipText = "Click to display settings"
            End If
        Next

        ' Allows the context menu to open
        e.Cancel = False

    End Sub


    ' Function GetUSB(value) As String
    '   Reads a String value from the Dictionary filled by setU3Devices() that matches the supplied key
    '   Expects a String parameter to look up in the Dictionary
    '   Returns the matching value, or "$BLANK$", As a String value
    Private Function GetUSB(ByVal value As String) As String
        ' "$BLANK$" is the value returned when there is no match, and callers test for it.
        Dim strValue As String = "$BLANK$"

        ' Loops through the Collection until a match is found, or not, using Generic Dictionary rather than Collection
        For Each myItem As KeyValuePair(Of String, String) In usbDict
            If value.Equals(myItem.Key) Then
                strValue = myItem.Value
                Exit For
            End If
        Next
        Return strValue
    End Function


    ' Sub setU3Devices()
    '   Enumerates the USB storage devices via WMI and the Drive Letters of mounted USB ports and sets the Collection
    '   Expects no parameters
    '   Returns No value
    Private Sub setU3Devices()

        ' Resets the Collection every time this Sub runs
        usbDict.Clear()

        ' Sets up the query to find each U3 Or USB-connected storage device
        Dim strDeviceID(0) As String
        strDeviceID(0) = ""
        Dim c As Integer = 0

        Try
            ' Get the unique CD-ROM Or disk Device ID of any USB storage device connected to this computer
            Dim u3Search As New System.Management.ManagementObjectSearcher("SELECT Caption,DeviceID,Service From Win32_PNPEntity WHERE  DeviceID LIKE 'USBSTOR\\\\%' AND (Service = 'cdrom' OR Service = 'disk')")
            For Each manDrive As System.Management.ManagementObject In u3Search.Get()

                ' Declare and set variables
                Dim myDeviceID As String = CStr(manDrive("DeviceID"))
                ' The device ID is cut at its last "&" and the part after "&VEN_" becomes the key.
                ' For example, "USBSTOR\DISK&VEN_ABC&PROD_DEF\123&0" gives "ABC&PROD_DEF\123",
                ' which has no CDROM or DISK prefix, so both interfaces of one device get the same
                ' key.
                Dim lastAmpersand As Integer = myDeviceID.LastIndexOf("&")
                Dim uniqueDeviceID As String = Mid(myDeviceID, 1, lastAmpersand)
                Dim vendorID() As String = Split(uniqueDeviceID, "&VEN_")
                Dim uniqueID As String = vendorID(1)
                Dim uniqueCaption As String = CStr(manDrive("Caption"))

                ' Stores the first device of each vendor ID and records any further device of the same vendor
                If Not usbDict.ContainsKey(uniqueID) Then
                    usbDict.Add(uniqueID, myDeviceID)
                Else
                    ReDim Preserve strDeviceID(c)
                    strDeviceID(c) = myDeviceID & "*" & uniqueCaption & " *" & usbDict(uniqueID)
                    c = c + 1
                End If
            Next

            ' Overwrites the variables
            usbDict.Clear()

            ' Now match the Export Collection values from the Windows_CDRomDrive ...
            For intCount As Integer = 0 To c - 1
                Dim strDriveLetter As String = Nothing
                Dim strDiskLetter As String = Nothing
                Dim strUsbDeviceID As String = Nothing
                Dim strPNPDeviceID As String = Nothing

                ' Splits each Array in the Collection
                Dim deviceParts() As String = Split(strDeviceID(intCount), "*")

                ' From the longest available array, tag the unique PnPDeviceId and CdDriveName ...
                If deviceParts(0).Length > deviceParts(2).Length Then
                    ' Backslashes are doubled because WQL string literals treat "\" as an escape
                    ' character.
                    strUsbDeviceID = Replace(deviceParts(0), "\", "\\")
                    strPNPDeviceID = Replace(deviceParts(2), "\", "\\")
                Else
                    strUsbDeviceID = Replace(deviceParts(2), "\", "\\")
                    strPNPDeviceID = Replace(deviceParts(0), "\", "\\")
                End If
                ' ... and read in the device caption
                Dim strCaption As String = deviceParts(1)

                ' Get the Disk drive partition data with the Win32_DiskDrive method
                Dim u3Search2 As New System.Management.ManagementObjectSearcher("SELECT * From Win32_DiskDrive WHERE  PNPDeviceID = '" & strPNPDeviceID & "'")
                For Each manDrive As System.Management.ManagementObject In u3Search2.Get()

                    ' Get the Disk drive partition data with the Win32_DiskPartition method
                    For Each manPart As System.Management.ManagementObject In manDrive.GetRelated("Win32_DiskPartition")

                        ' Get the assigned Windows drive letter
                        For Each manLogical As System.Management.ManagementObject In manPart.GetRelated("Win32_LogicalDisk")
                            strDriveLetter = CStr(manLogical("Name"))
                        Next
                    Next
                Next

                ' Get the Physical CDRom device name
                Dim u3Search3 As New System.Management.ManagementObjectSearcher("SELECT DeviceID,Drive From Win32_CDRomDrive WHERE  DeviceID = '" & strUsbDeviceID & "'")
                For Each manDrive As System.Management.ManagementObject In u3Search3.Get()

                    ' Get the CD-ROM drive letter
                    strDiskLetter = CStr(manDrive("Drive"))
                Next

                ' Add the USB or U3 device to the dictionary
                If Not usbDict.ContainsKey(strDiskLetter & "\") Then
                    ' The key is the CD-ROM drive letter and the value is the disk partition
                    ' letter, both ending in "\". So when the program runs from the read-only CD
                    ' partition, myDrive becomes the writable partition of the same stick.
                    usbDict.Add(strDiskLetter & "\", strDriveLetter & "\")
                End If
            Next
        Catch ex As Exception
            ' Clears the results on any WMI error
            usbDict.Clear()
        End Try

    End Sub


    ' Handles visible hide/show status for Dates.inf
    Private Sub LogCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogCheckBox.CheckedChanged

        ' Set hide status if active, default Show status 
        If LogCheckBox.Checked = True Then

            If File.Exists(myDrive & "Dates.inf") Then File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Hidden)

            ' Saves value for reading in Settings.ini file
            MySettings(10) = "HIDE"
        Else

            If File.Exists(myDrive & "Dates.inf") Then File.SetAttributes(myDrive & "Dates.inf", FileAttributes.Normal)

            ' Saves value for reading in Settings.ini file
            MySettings(10) = "SHOW"
        End If

    End Sub

End Class
