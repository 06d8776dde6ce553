Namespace My

    ' Form1 is the main form that My.Application starts
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DateCalc.Form1
        End Sub

    End Class

End Namespace
