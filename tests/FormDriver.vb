Imports System.Reflection

' Drives the program's own forms as the tests need: their private members by reflection, USB
' mode as a stick would give it, and modal dialogs from a timer.
Module FormDriver

    Private Const Members As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' The dashed line that heads and closes sessions in Dates.inf
    Friend ReadOnly LogSeparator As New String("-"c, 79)

    ' The folder that DateCalc.exe runs from
    Friend ReadOnly ProgramFolder As String = IO.Path.GetDirectoryName(GetType(DateCalc.Form1).Assembly.Location)

    ' A new, empty temporary folder
    Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' A Form1 that has been shown and loaded
    Function StartForm() As DateCalc.Form1
        Dim form As New DateCalc.Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' A Form1 loaded on these Settings.ini lines: with no removable drive its myDrive is "$BLANK$",
    ' so it reads "$BLANK$Settings.ini" in the working folder
    Function StartWithSettings(ByVal ParamArray lines() As String) As DateCalc.Form1
        IO.File.WriteAllLines("$BLANK$Settings.ini", lines)
        Try
            Return StartForm()
        Finally
            IO.File.Delete("$BLANK$Settings.ini")
        End Try
    End Function

    ' Puts a loaded form into USB mode on a new temporary folder, which it returns
    Function UsbMode(ByVal form As DateCalc.Form1) As String
        Dim drive As String = NewFolder() & IO.Path.DirectorySeparatorChar
        SetField(form, "startLocation", "USB")
        SetField(form, "myDrive", drive)
        form.LogCheckBox.Enabled = True
        form.baseCheckBox.Enabled = True
        form.deleteToolStripMenuItem.Enabled = True
        Return drive
    End Function

    ' The field that the type or one of its bases declares, whatever its access
    Private Function FieldOf(ByVal target As Object, ByVal name As String) As FieldInfo
        Dim t As Type = target.GetType()
        Do Until t.GetField(name, Members) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, Members)
    End Function

    Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return FieldOf(target, name).GetValue(target)
    End Function

    Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        FieldOf(target, name).SetValue(target, value)
    End Sub

    ' Calls a method that the type or one of its bases declares, whatever its access
    Function CallMember(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = target.GetType()
        Do Until t.GetMethod(name, Members Or BindingFlags.DeclaredOnly) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetMethod(name, Members Or BindingFlags.DeclaredOnly).Invoke(target, args)
    End Function

    ' The stored settings of a form, in their slots
    Function Settings(ByVal form As DateCalc.Form1) As String()
        Return CType(GetField(form, "MySettings"), String())
    End Function

    ' A click on a date of the form's calendar
    Sub ClickDate(ByVal form As DateCalc.Form1, ByVal day As Date)
        CallMember(form, "calendar_DateSelected", form.calendar, New DateRangeEventArgs(day.Date, day.Date))
    End Sub

    ' Runs the check on the validating handler and returns whether it refused the value
    Function Refuses(ByVal target As Object, ByVal handler As String) As Boolean
        Dim e As New ComponentModel.CancelEventArgs
        CallMember(target, handler, target, e)
        Return e.Cancel
    End Function

    ' Runs an action on the last opened form of type T once it shows, while a modal loop runs
    Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, Sub()
                                  Dim shown As T = Application.OpenForms.OfType(Of T)().LastOrDefault()
                                  If shown IsNot Nothing AndAlso shown.Visible Then
                                      poll.Stop()
                                      Try
                                          action(shown)
                                      Catch ex As Exception
                                          ' Closing ends the modal loop, so the test fails instead of waiting
                                          shown.Close()
                                      End Try
                                  End If
                              End Sub
        poll.Start()
    End Sub

End Module
