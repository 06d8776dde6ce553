' Stand-in for EventTimer.exe, the outside reminder program that DateCalc starts from its own
' folder when a stored reminder falls due, written from that caller alone:
'   EventTimer.exe /Name:Reminder /Top: <message words> /Sound:<file> /Time:<seconds>
' It shows the message in a window titled with /Name: (topmost with /Top:), plays the /Sound:
' file when one is given and can be played, and closes itself after the /Time: seconds.
Imports System.Windows.Forms

Module EventTimer

    <STAThread()>
    Sub Main(ByVal args() As String)
        Dim alert As New Form With {.StartPosition = FormStartPosition.CenterScreen}
        Dim message As New List(Of String)
        Dim sound As String = ""
        Dim seconds As Integer = 10

        For Each arg As String In args
            If arg.StartsWith("/Name:") Then
                alert.Text = arg.Substring(6)
            ElseIf arg.StartsWith("/Top:") Then
                alert.TopMost = True
            ElseIf arg.StartsWith("/Sound:") Then
                sound = arg.Substring(7)
            ElseIf arg.StartsWith("/Time:") Then
                Integer.TryParse(arg.Substring(6), seconds)
            Else
                message.Add(arg)
            End If
        Next

        alert.Controls.Add(New Label With {.Text = String.Join(" ", message), .Dock = DockStyle.Fill,
                                           .TextAlign = Drawing.ContentAlignment.MiddleCenter})
        Dim closer As New Timer With {.Interval = Math.Max(seconds, 1) * 1000}
        AddHandler closer.Tick, Sub() alert.Close()
        AddHandler alert.Shown, Sub()
                                    closer.Start()
                                    If sound <> "" Then
                                        Try
                                            ' A relative path is taken from this program's own folder, and the
                                            ' file is loaded here, where a missing one is caught
                                            Dim player As New Media.SoundPlayer(IO.Path.Combine(Application.StartupPath, sound))
                                            player.Load()
                                            player.Play()
                                        Catch ex As Exception
                                            ' A sound that cannot be played leaves the reminder silent
                                        End Try
                                    End If
                                End Sub
        Application.Run(alert)
    End Sub

End Module
