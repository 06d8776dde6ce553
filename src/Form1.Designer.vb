<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.calendar = New System.Windows.Forms.MonthCalendar()
        Me.daysTextBox = New System.Windows.Forms.TextBox()
        Me.dayLabel = New System.Windows.Forms.Label()
        Me.resultLabel = New System.Windows.Forms.Label()
        Me.startLabel = New System.Windows.Forms.Label()
        Me.baseCheckBox = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.defaultRadioButton = New System.Windows.Forms.RadioButton()
        Me.intervalRadioButton = New System.Windows.Forms.RadioButton()
        Me.boundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReminderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.MinimizeBox = New System.Windows.Forms.CheckBox()
        Me.LogCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'calendar
        '
        Me.calendar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.calendar.Location = New System.Drawing.Point(174, 59)
        Me.calendar.Name = "calendar"
        Me.calendar.ShowTodayCircle = False
        Me.calendar.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.calendar, "Click a non-highlighted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "date to restart counter.")
        '
        'daysTextBox
        '
        Me.daysTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.daysTextBox.Location = New System.Drawing.Point(350, 233)
        Me.daysTextBox.Name = "daysTextBox"
        Me.daysTextBox.Size = New System.Drawing.Size(35, 20)
        Me.daysTextBox.TabIndex = 0
        '
        'dayLabel
        '
        Me.dayLabel.AutoSize = True
        Me.dayLabel.Location = New System.Drawing.Point(249, 237)
        Me.dayLabel.Name = "dayLabel"
        Me.dayLabel.Size = New System.Drawing.Size(64, 13)
        Me.dayLabel.TabIndex = 2
        Me.dayLabel.Text = "Days (+ or -)"
        '
        'resultLabel
        '
        Me.resultLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.resultLabel.AutoSize = True
        Me.resultLabel.ForeColor = System.Drawing.Color.Blue
        Me.resultLabel.Location = New System.Drawing.Point(12, 324)
        Me.resultLabel.Name = "resultLabel"
        Me.resultLabel.Size = New System.Drawing.Size(37, 13)
        Me.resultLabel.TabIndex = 4
        Me.resultLabel.Text = "Result"
        Me.ToolTip1.SetToolTip(Me.resultLabel, "Right-click for summary.")
        '
        'startLabel
        '
        Me.startLabel.AutoSize = True
        Me.startLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.startLabel.ForeColor = System.Drawing.Color.Blue
        Me.startLabel.Location = New System.Drawing.Point(12, 31)
        Me.startLabel.Name = "startLabel"
        Me.startLabel.Size = New System.Drawing.Size(38, 13)
        Me.startLabel.TabIndex = 5
        Me.startLabel.Text = "Label"
        '
        'baseCheckBox
        '
        Me.baseCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.baseCheckBox.AutoSize = True
        Me.baseCheckBox.Enabled = False
        Me.baseCheckBox.Location = New System.Drawing.Point(24, 235)
        Me.baseCheckBox.Name = "baseCheckBox"
        Me.baseCheckBox.Size = New System.Drawing.Size(123, 17)
        Me.baseCheckBox.TabIndex = 7
        Me.baseCheckBox.Text = "Save Values On Exit"
        Me.baseCheckBox.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'defaultRadioButton
        '
        Me.defaultRadioButton.AutoSize = True
        Me.defaultRadioButton.Checked = True
        Me.defaultRadioButton.Location = New System.Drawing.Point(24, 56)
        Me.defaultRadioButton.Name = "defaultRadioButton"
        Me.defaultRadioButton.Size = New System.Drawing.Size(126, 17)
        Me.defaultRadioButton.TabIndex = 9
        Me.defaultRadioButton.TabStop = True
        Me.defaultRadioButton.Text = "Add or Subtract Days"
        Me.defaultRadioButton.UseVisualStyleBackColor = True
        '
        'intervalRadioButton
        '
        Me.intervalRadioButton.AutoSize = True
        Me.intervalRadioButton.Location = New System.Drawing.Point(24, 80)
        Me.intervalRadioButton.Name = "intervalRadioButton"
        Me.intervalRadioButton.Size = New System.Drawing.Size(110, 17)
        Me.intervalRadioButton.TabIndex = 10
        Me.intervalRadioButton.Text = "Interval Calculator"
        Me.intervalRadioButton.UseVisualStyleBackColor = True
        '
        'boundaryRadioButton
        '
        Me.boundaryRadioButton.AutoSize = True
        Me.boundaryRadioButton.Location = New System.Drawing.Point(24, 104)
        Me.boundaryRadioButton.Name = "boundaryRadioButton"
        Me.boundaryRadioButton.Size = New System.Drawing.Size(138, 17)
        Me.boundaryRadioButton.TabIndex = 11
        Me.boundaryRadioButton.Text = "Include Day Boundaries"
        Me.boundaryRadioButton.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem1, Me.ReminderToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(412, 24)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deleteToolStripMenuItem, Me.ResetToolStripMenuItem, Me.CalcToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'deleteToolStripMenuItem
        '
        Me.deleteToolStripMenuItem.Enabled = False
        Me.deleteToolStripMenuItem.Image = My.Resources.Resources.delete_over
        Me.deleteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem"
        Me.deleteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.deleteToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.deleteToolStripMenuItem.Text = "&Delete"
        Me.deleteToolStripMenuItem.ToolTipText = "Delete Dates log"
        '
        'ResetToolStripMenuItem
        '
        Me.ResetToolStripMenuItem.Image = My.Resources.Resources.undo
        Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
        Me.ResetToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ResetToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ResetToolStripMenuItem.Text = "&Reset"
        Me.ResetToolStripMenuItem.ToolTipText = "Reset all values"
        '
        'CalcToolStripMenuItem
        '
        Me.CalcToolStripMenuItem.Name = "CalcToolStripMenuItem"
        Me.CalcToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.CalcToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CalcToolStripMenuItem.Text = "C&alculator"
        Me.CalcToolStripMenuItem.ToolTipText = "Windows Calculator"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        Me.EditToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EditToolStripMenuItem1.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem1.Text = "&Log"
        '
        'ReminderToolStripMenuItem
        '
        Me.ReminderToolStripMenuItem.Name = "ReminderToolStripMenuItem"
        Me.ReminderToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ReminderToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.ReminderToolStripMenuItem.Text = "&Reminder"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.AboutToolStripMenuItem.Text = "&About . . ."
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.calAPPT
        Me.PictureBox1.Location = New System.Drawing.Point(24, 128)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(102, 102)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'MinimizeBox
        '
        Me.MinimizeBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MinimizeBox.AutoSize = True
        Me.MinimizeBox.Location = New System.Drawing.Point(24, 258)
        Me.MinimizeBox.Name = "MinimizeBox"
        Me.MinimizeBox.Size = New System.Drawing.Size(97, 17)
        Me.MinimizeBox.TabIndex = 13
        Me.MinimizeBox.Text = "Start Minimized"
        Me.MinimizeBox.UseVisualStyleBackColor = True
        '
        'LogCheckBox
        '
        Me.LogCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LogCheckBox.AutoSize = True
        Me.LogCheckBox.Enabled = False
        Me.LogCheckBox.Location = New System.Drawing.Point(24, 281)
        Me.LogCheckBox.Name = "LogCheckBox"
        Me.LogCheckBox.Size = New System.Drawing.Size(96, 17)
        Me.LogCheckBox.TabIndex = 14
        Me.LogCheckBox.Text = "Hide Dates log"
        Me.LogCheckBox.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 358)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.LogCheckBox)
        Me.Controls.Add(Me.MinimizeBox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.boundaryRadioButton)
        Me.Controls.Add(Me.intervalRadioButton)
        Me.Controls.Add(Me.defaultRadioButton)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.startLabel)
        Me.Controls.Add(Me.dayLabel)
        Me.Controls.Add(Me.resultLabel)
        Me.Controls.Add(Me.calendar)
        Me.Controls.Add(Me.daysTextBox)
        Me.Controls.Add(Me.baseCheckBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Calculator (Dates)"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents calendar As System.Windows.Forms.MonthCalendar
    Friend WithEvents daysTextBox As System.Windows.Forms.TextBox
    Friend WithEvents dayLabel As System.Windows.Forms.Label
    Friend WithEvents resultLabel As System.Windows.Forms.Label
    Friend WithEvents startLabel As System.Windows.Forms.Label
    Friend WithEvents baseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents intervalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents defaultRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents boundaryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReminderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimizeBox As System.Windows.Forms.CheckBox
    Friend WithEvents LogCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
