<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.reminderTextBox = New System.Windows.Forms.TextBox()
        Me.remLabel = New System.Windows.Forms.Label()
        Me.dateTextBox = New System.Windows.Forms.TextBox()
        Me.dateLabel = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.browseButton = New System.Windows.Forms.Button()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.infoLabel = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.soundTextBox = New System.Windows.Forms.TextBox()
        Me.soundLabel = New System.Windows.Forms.Label()
        Me.errorLabel = New System.Windows.Forms.Label()
        Me.TimeTextBox = New System.Windows.Forms.TextBox()
        Me.TimeSecsLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(242, 117)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Store message & date")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, "Delete message")
        '
        'reminderTextBox
        '
        Me.reminderTextBox.Location = New System.Drawing.Point(62, 22)
        Me.reminderTextBox.Name = "reminderTextBox"
        Me.reminderTextBox.Size = New System.Drawing.Size(325, 20)
        Me.reminderTextBox.TabIndex = 0
        '
        'remLabel
        '
        Me.remLabel.AutoSize = True
        Me.remLabel.Location = New System.Drawing.Point(12, 25)
        Me.remLabel.Name = "remLabel"
        Me.remLabel.Size = New System.Drawing.Size(50, 13)
        Me.remLabel.TabIndex = 10
        Me.remLabel.Text = "Message"
        '
        'dateTextBox
        '
        Me.dateTextBox.Location = New System.Drawing.Point(241, 71)
        Me.dateTextBox.Name = "dateTextBox"
        Me.dateTextBox.Size = New System.Drawing.Size(69, 20)
        Me.dateTextBox.TabIndex = 2
        '
        'dateLabel
        '
        Me.dateLabel.AutoSize = True
        Me.dateLabel.Location = New System.Drawing.Point(195, 74)
        Me.dateLabel.Name = "dateLabel"
        Me.dateLabel.Size = New System.Drawing.Size(30, 13)
        Me.dateLabel.TabIndex = 5
        Me.dateLabel.Text = "Date"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'browseButton
        '
        Me.browseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.browseButton.Location = New System.Drawing.Point(161, 120)
        Me.browseButton.Name = "browseButton"
        Me.browseButton.Size = New System.Drawing.Size(75, 23)
        Me.browseButton.TabIndex = 8
        Me.browseButton.Text = "Sounds"
        Me.ToolTip1.SetToolTip(Me.browseButton, "Browse available sounds")
        Me.browseButton.UseVisualStyleBackColor = True
        '
        'TimeLabel
        '
        Me.TimeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.Location = New System.Drawing.Point(12, 125)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(45, 13)
        Me.TimeLabel.TabIndex = 11
        Me.TimeLabel.Text = "Timeout"
        Me.ToolTip1.SetToolTip(Me.TimeLabel, "The Reminder will timeout " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on the selected date after" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after the time set here.")
        '
        'infoLabel
        '
        Me.infoLabel.AutoSize = True
        Me.infoLabel.Location = New System.Drawing.Point(316, 74)
        Me.infoLabel.Name = "infoLabel"
        Me.infoLabel.Size = New System.Drawing.Size(71, 13)
        Me.infoLabel.TabIndex = 6
        Me.infoLabel.Text = "(dd/mm/year)"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "wav"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Browse For Sounds"
        '
        'soundTextBox
        '
        Me.soundTextBox.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.soundTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.soundTextBox.Location = New System.Drawing.Point(62, 71)
        Me.soundTextBox.Name = "soundTextBox"
        Me.soundTextBox.Size = New System.Drawing.Size(100, 20)
        Me.soundTextBox.TabIndex = 1
        Me.soundTextBox.TabStop = False
        '
        'soundLabel
        '
        Me.soundLabel.AutoSize = True
        Me.soundLabel.Location = New System.Drawing.Point(12, 74)
        Me.soundLabel.Name = "soundLabel"
        Me.soundLabel.Size = New System.Drawing.Size(38, 13)
        Me.soundLabel.TabIndex = 4
        Me.soundLabel.Text = "Sound"
        '
        'errorLabel
        '
        Me.errorLabel.AutoSize = True
        Me.errorLabel.ForeColor = System.Drawing.Color.Red
        Me.errorLabel.Location = New System.Drawing.Point(12, 103)
        Me.errorLabel.Name = "errorLabel"
        Me.errorLabel.Size = New System.Drawing.Size(54, 13)
        Me.errorLabel.TabIndex = 7
        Me.errorLabel.Text = "errorLabel"
        '
        'TimeTextBox
        '
        Me.TimeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TimeTextBox.Location = New System.Drawing.Point(63, 122)
        Me.TimeTextBox.Name = "TimeTextBox"
        Me.TimeTextBox.Size = New System.Drawing.Size(25, 20)
        Me.TimeTextBox.TabIndex = 3
        '
        'TimeSecsLabel
        '
        Me.TimeSecsLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TimeSecsLabel.AutoSize = True
        Me.TimeSecsLabel.Location = New System.Drawing.Point(94, 125)
        Me.TimeSecsLabel.Name = "TimeSecsLabel"
        Me.TimeSecsLabel.Size = New System.Drawing.Size(55, 13)
        Me.TimeSecsLabel.TabIndex = 12
        Me.TimeSecsLabel.Text = "(Seconds)"
        '
        'Dialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(400, 158)
        Me.Controls.Add(Me.TimeSecsLabel)
        Me.Controls.Add(Me.TimeLabel)
        Me.Controls.Add(Me.TimeTextBox)
        Me.Controls.Add(Me.errorLabel)
        Me.Controls.Add(Me.soundLabel)
        Me.Controls.Add(Me.soundTextBox)
        Me.Controls.Add(Me.browseButton)
        Me.Controls.Add(Me.infoLabel)
        Me.Controls.Add(Me.dateLabel)
        Me.Controls.Add(Me.dateTextBox)
        Me.Controls.Add(Me.remLabel)
        Me.Controls.Add(Me.reminderTextBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Reminder Information:"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents reminderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents remLabel As System.Windows.Forms.Label
    Friend WithEvents dateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents dateLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents infoLabel As System.Windows.Forms.Label
    Friend WithEvents browseButton As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents soundLabel As System.Windows.Forms.Label
    Friend WithEvents soundTextBox As System.Windows.Forms.TextBox
    Friend WithEvents errorLabel As System.Windows.Forms.Label
    Friend WithEvents TimeSecsLabel As System.Windows.Forms.Label
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents TimeTextBox As System.Windows.Forms.TextBox

End Class
