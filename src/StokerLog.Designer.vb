Partial Public Class StokerLog
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadCookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshDataFromStokerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimulateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TempPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestorPreviousCookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlarmsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwitterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimedCookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RampTempsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.URL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.StatusText = New System.Windows.Forms.TextBox()
        Me.Status = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CurrentTempLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GrillTemp = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.zg1 = New ZedGraph.ZedGraphControl()
        Me.FireText = New System.Windows.Forms.TextBox()
        Me.FireCurrent = New System.Windows.Forms.TextBox()
        Me.FireTarget = New System.Windows.Forms.TextBox()
        Me.FireLow = New System.Windows.Forms.TextBox()
        Me.FireHigh = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FireLabel = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ElapsedHour = New System.Windows.Forms.TextBox()
        Me.ElapsedMinute = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Ramp = New System.Windows.Forms.Label()
        Me.UpdateStokerButton = New System.Windows.Forms.Button()
        Me.RampToggle = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.RampTimer = New System.Windows.Forms.Timer(Me.components)
        Me.AutoLidDetection = New System.Windows.Forms.CheckBox()
        Me.FanBar = New System.Windows.Forms.ProgressBar()
        Me.Fan = New System.Windows.Forms.Label()
        Me.FanCheckBox = New System.Windows.Forms.CheckBox()
        Me.AlarmOff = New System.Windows.Forms.Button()
        Me.AlarmSource = New System.Windows.Forms.Label()
        Me.ShowGraphNotes = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.HTTPCheckBox = New System.Windows.Forms.CheckBox()
        Me.MailCheckBox = New System.Windows.Forms.CheckBox()
        Me.FireVarLabel = New System.Windows.Forms.Label()
        Me.FireVar = New System.Windows.Forms.Label()
        Me.StabilityLabel = New System.Windows.Forms.Label()
        Me.FuelUsageLabel = New System.Windows.Forms.Label()
        Me.FireUsage = New System.Windows.Forms.Label()
        Me.TimedCookEnabled = New System.Windows.Forms.CheckBox()
        Me.TimedCookRemainingTime = New System.Windows.Forms.TextBox()
        Me.TimedCookFutureTemp = New System.Windows.Forms.TextBox()
        Me.EnableTwitter = New System.Windows.Forms.CheckBox()
        Me.TwitterTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RampedCook = New System.Windows.Forms.CheckBox()
        Me.TimedCookTempLabel = New System.Windows.Forms.Label()
        Me.TimedCookTimeLabel = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.HelpProvider1.SetHelpKeyword(Me.MenuStrip1, "stoker")
        Me.HelpProvider1.SetHelpString(Me.MenuStrip1, "stoker2")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip1, True)
        Me.MenuStrip1.Size = New System.Drawing.Size(960, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveCookToolStripMenuItem, Me.LoadCookToolStripMenuItem, Me.RefreshDataFromStokerToolStripMenuItem, Me.SimulateToolStripMenuItem, Me.TempPanelToolStripMenuItem, Me.RestorPreviousCookToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'SaveCookToolStripMenuItem
        '
        Me.SaveCookToolStripMenuItem.Name = "SaveCookToolStripMenuItem"
        Me.SaveCookToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveCookToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.SaveCookToolStripMenuItem.Text = "Save Current Settings...."
        '
        'LoadCookToolStripMenuItem
        '
        Me.LoadCookToolStripMenuItem.Name = "LoadCookToolStripMenuItem"
        Me.LoadCookToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LoadCookToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.LoadCookToolStripMenuItem.Text = "Load New Settings..."
        '
        'RefreshDataFromStokerToolStripMenuItem
        '
        Me.RefreshDataFromStokerToolStripMenuItem.Name = "RefreshDataFromStokerToolStripMenuItem"
        Me.RefreshDataFromStokerToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.RefreshDataFromStokerToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.RefreshDataFromStokerToolStripMenuItem.Text = "Refresh Data From Stoker"
        '
        'SimulateToolStripMenuItem
        '
        Me.SimulateToolStripMenuItem.Name = "SimulateToolStripMenuItem"
        Me.SimulateToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.SimulateToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.SimulateToolStripMenuItem.Text = "Simulate..."
        '
        'TempPanelToolStripMenuItem
        '
        Me.TempPanelToolStripMenuItem.Name = "TempPanelToolStripMenuItem"
        Me.TempPanelToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TempPanelToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.TempPanelToolStripMenuItem.Text = "Temp Panel"
        '
        'RestorPreviousCookToolStripMenuItem
        '
        Me.RestorPreviousCookToolStripMenuItem.Name = "RestorPreviousCookToolStripMenuItem"
        Me.RestorPreviousCookToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.RestorPreviousCookToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.RestorPreviousCookToolStripMenuItem.Text = "Restore Previous Cook"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlarmsToolStripMenuItem, Me.GraphSettingsToolStripMenuItem, Me.MailSettingsToolStripMenuItem, Me.TwitterSettingsToolStripMenuItem, Me.TimedCookToolStripMenuItem, Me.RampTempsToolStripMenuItem, Me.AdvancedToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Settings"
        '
        'AlarmsToolStripMenuItem
        '
        Me.AlarmsToolStripMenuItem.Name = "AlarmsToolStripMenuItem"
        Me.AlarmsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AlarmsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AlarmsToolStripMenuItem.Text = "Alarms..."
        '
        'GraphSettingsToolStripMenuItem
        '
        Me.GraphSettingsToolStripMenuItem.Name = "GraphSettingsToolStripMenuItem"
        Me.GraphSettingsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GraphSettingsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.GraphSettingsToolStripMenuItem.Text = "Graph Settings..."
        '
        'MailSettingsToolStripMenuItem
        '
        Me.MailSettingsToolStripMenuItem.Name = "MailSettingsToolStripMenuItem"
        Me.MailSettingsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.MailSettingsToolStripMenuItem.Text = "Mail Settings..."
        '
        'TwitterSettingsToolStripMenuItem
        '
        Me.TwitterSettingsToolStripMenuItem.Name = "TwitterSettingsToolStripMenuItem"
        Me.TwitterSettingsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TwitterSettingsToolStripMenuItem.Text = "Twitter Settings..."
        '
        'TimedCookToolStripMenuItem
        '
        Me.TimedCookToolStripMenuItem.Name = "TimedCookToolStripMenuItem"
        Me.TimedCookToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TimedCookToolStripMenuItem.Text = "Timed Cook..."
        '
        'RampTempsToolStripMenuItem
        '
        Me.RampTempsToolStripMenuItem.Name = "RampTempsToolStripMenuItem"
        Me.RampTempsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.RampTempsToolStripMenuItem.Text = "Ramp Temps..."
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AdvancedToolStripMenuItem.Text = "Advanced..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'URL
        '
        Me.URL.AutoCompleteCustomSource.AddRange(New String() {"http://192.168.1.4"})
        Me.URL.Location = New System.Drawing.Point(864, 30)
        Me.URL.Name = "URL"
        Me.URL.Size = New System.Drawing.Size(88, 20)
        Me.URL.TabIndex = 1
        Me.URL.Text = "192.168.1.9"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(753, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Stoker IP Address"
        '
        'StartButton
        '
        Me.StartButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartButton.Location = New System.Drawing.Point(733, 172)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(81, 55)
        Me.StartButton.TabIndex = 10
        Me.StartButton.Text = "Start"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'StatusText
        '
        Me.StatusText.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.StatusText.Location = New System.Drawing.Point(718, 4)
        Me.StatusText.Name = "StatusText"
        Me.StatusText.ReadOnly = True
        Me.StatusText.Size = New System.Drawing.Size(235, 20)
        Me.StatusText.TabIndex = 11
        '
        'Status
        '
        Me.Status.AutoSize = True
        Me.Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.Location = New System.Drawing.Point(670, 5)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(48, 17)
        Me.Status.TabIndex = 12
        Me.Status.Text = "Status"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(197, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 15)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Target"
        '
        'CurrentTempLabel
        '
        Me.CurrentTempLabel.AutoSize = True
        Me.CurrentTempLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentTempLabel.Location = New System.Drawing.Point(149, 39)
        Me.CurrentTempLabel.Name = "CurrentTempLabel"
        Me.CurrentTempLabel.Size = New System.Drawing.Size(47, 15)
        Me.CurrentTempLabel.TabIndex = 17
        Me.CurrentTempLabel.Text = "Current"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(288, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 15)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Low"
        '
        'GrillTemp
        '
        Me.GrillTemp.AutoSize = True
        Me.GrillTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrillTemp.Location = New System.Drawing.Point(321, 40)
        Me.GrillTemp.Name = "GrillTemp"
        Me.GrillTemp.Size = New System.Drawing.Size(33, 15)
        Me.GrillTemp.TabIndex = 22
        Me.GrillTemp.Text = "High"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(78, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 15)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Probe"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'zg1
        '
        Me.zg1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpProvider1.SetHelpKeyword(Me.zg1, "graph")
        Me.HelpProvider1.SetHelpNavigator(Me.zg1, System.Windows.Forms.HelpNavigator.Find)
        Me.zg1.Location = New System.Drawing.Point(6, 232)
        Me.zg1.Name = "zg1"
        Me.zg1.ScrollGrace = 0.0R
        Me.zg1.ScrollMaxX = 0.0R
        Me.zg1.ScrollMaxY = 0.0R
        Me.zg1.ScrollMaxY2 = 0.0R
        Me.zg1.ScrollMinX = 0.0R
        Me.zg1.ScrollMinY = 0.0R
        Me.zg1.ScrollMinY2 = 0.0R
        Me.HelpProvider1.SetShowHelp(Me.zg1, True)
        Me.zg1.Size = New System.Drawing.Size(938, 316)
        Me.zg1.TabIndex = 26
        '
        'FireText
        '
        Me.FireText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireText.Location = New System.Drawing.Point(52, 58)
        Me.FireText.Name = "FireText"
        Me.FireText.Size = New System.Drawing.Size(96, 22)
        Me.FireText.TabIndex = 27
        '
        'FireCurrent
        '
        Me.FireCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FireCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireCurrent.ForeColor = System.Drawing.Color.LavenderBlush
        Me.FireCurrent.Location = New System.Drawing.Point(150, 57)
        Me.FireCurrent.Name = "FireCurrent"
        Me.FireCurrent.Size = New System.Drawing.Size(50, 24)
        Me.FireCurrent.TabIndex = 28
        Me.FireCurrent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FireTarget
        '
        Me.FireTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireTarget.Location = New System.Drawing.Point(202, 58)
        Me.FireTarget.Name = "FireTarget"
        Me.FireTarget.Size = New System.Drawing.Size(34, 23)
        Me.FireTarget.TabIndex = 29
        Me.FireTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FireLow
        '
        Me.FireLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireLow.Location = New System.Drawing.Point(290, 58)
        Me.FireLow.Name = "FireLow"
        Me.FireLow.Size = New System.Drawing.Size(29, 22)
        Me.FireLow.TabIndex = 30
        Me.FireLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FireLow.Visible = False
        '
        'FireHigh
        '
        Me.FireHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireHigh.Location = New System.Drawing.Point(324, 58)
        Me.FireHigh.Name = "FireHigh"
        Me.FireHigh.Size = New System.Drawing.Size(30, 22)
        Me.FireHigh.TabIndex = 31
        Me.FireHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FireHigh.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(417, 61)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 47
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(405, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Graph"
        '
        'FireLabel
        '
        Me.FireLabel.AutoSize = True
        Me.FireLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireLabel.Location = New System.Drawing.Point(18, 61)
        Me.FireLabel.Name = "FireLabel"
        Me.FireLabel.Size = New System.Drawing.Size(28, 13)
        Me.FireLabel.TabIndex = 57
        Me.FireLabel.Text = "Fire"
        Me.FireLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\Users\jdoe\Documents\Visual Studio 2005\Projects\Stoker\StokerLog Help.htm"
        '
        'ElapsedHour
        '
        Me.ElapsedHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElapsedHour.Location = New System.Drawing.Point(828, 200)
        Me.ElapsedHour.Name = "ElapsedHour"
        Me.ElapsedHour.Size = New System.Drawing.Size(30, 24)
        Me.ElapsedHour.TabIndex = 61
        Me.ElapsedHour.Text = "00"
        Me.ElapsedHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElapsedMinute
        '
        Me.ElapsedMinute.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElapsedMinute.Location = New System.Drawing.Point(870, 200)
        Me.ElapsedMinute.Name = "ElapsedMinute"
        Me.ElapsedMinute.Size = New System.Drawing.Size(28, 24)
        Me.ElapsedMinute.TabIndex = 62
        Me.ElapsedMinute.Text = "00"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(857, 201)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 20)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = ":"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(834, 183)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 15)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Log Time"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(269, 62)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(247, 62)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(243, 27)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 13)
        Me.Label14.TabIndex = 68
        Me.Label14.Text = "Alarm"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(241, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 13)
        Me.Label15.TabIndex = 69
        Me.Label15.Text = "Off"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(263, 43)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 13)
        Me.Label17.TabIndex = 71
        Me.Label17.Text = "On"
        '
        'Ramp
        '
        Me.Ramp.AutoSize = True
        Me.Ramp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ramp.Location = New System.Drawing.Point(350, 28)
        Me.Ramp.Name = "Ramp"
        Me.Ramp.Size = New System.Drawing.Size(72, 13)
        Me.Ramp.TabIndex = 73
        Me.Ramp.Text = "Keep Warm"
        '
        'UpdateStokerButton
        '
        Me.UpdateStokerButton.Enabled = False
        Me.UpdateStokerButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateStokerButton.ForeColor = System.Drawing.Color.Red
        Me.UpdateStokerButton.Location = New System.Drawing.Point(710, 74)
        Me.UpdateStokerButton.Name = "UpdateStokerButton"
        Me.UpdateStokerButton.Size = New System.Drawing.Size(99, 31)
        Me.UpdateStokerButton.TabIndex = 74
        Me.UpdateStokerButton.Text = "Update Stoker"
        Me.UpdateStokerButton.UseVisualStyleBackColor = True
        '
        'RampToggle
        '
        Me.RampToggle.AutoSize = True
        Me.RampToggle.Location = New System.Drawing.Point(371, 46)
        Me.RampToggle.Name = "RampToggle"
        Me.RampToggle.Size = New System.Drawing.Size(15, 14)
        Me.RampToggle.TabIndex = 75
        Me.RampToggle.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(173, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "Temps"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(289, 27)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 77
        Me.Label19.Text = "Fire Alarm"
        '
        'RampTimer
        '
        Me.RampTimer.Interval = 30000
        '
        'AutoLidDetection
        '
        Me.AutoLidDetection.AutoSize = True
        Me.AutoLidDetection.Location = New System.Drawing.Point(826, 107)
        Me.AutoLidDetection.Name = "AutoLidDetection"
        Me.AutoLidDetection.Size = New System.Drawing.Size(114, 17)
        Me.AutoLidDetection.TabIndex = 82
        Me.AutoLidDetection.Text = "Auto Lid Detection"
        Me.AutoLidDetection.UseVisualStyleBackColor = True
        '
        'FanBar
        '
        Me.FanBar.BackColor = System.Drawing.Color.White
        Me.FanBar.ForeColor = System.Drawing.Color.Red
        Me.FanBar.Location = New System.Drawing.Point(601, 43)
        Me.FanBar.Maximum = 10
        Me.FanBar.Name = "FanBar"
        Me.FanBar.Size = New System.Drawing.Size(94, 15)
        Me.FanBar.TabIndex = 86
        '
        'Fan
        '
        Me.Fan.AutoSize = True
        Me.Fan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fan.Location = New System.Drawing.Point(634, 26)
        Me.Fan.Name = "Fan"
        Me.Fan.Size = New System.Drawing.Size(28, 13)
        Me.Fan.TabIndex = 87
        Me.Fan.Text = "Fan"
        '
        'FanCheckBox
        '
        Me.FanCheckBox.AutoSize = True
        Me.FanCheckBox.Checked = True
        Me.FanCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FanCheckBox.Location = New System.Drawing.Point(605, 196)
        Me.FanCheckBox.Name = "FanCheckBox"
        Me.FanCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.FanCheckBox.TabIndex = 89
        Me.FanCheckBox.UseVisualStyleBackColor = True
        '
        'AlarmOff
        '
        Me.AlarmOff.Enabled = False
        Me.AlarmOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmOff.ForeColor = System.Drawing.Color.Red
        Me.AlarmOff.Location = New System.Drawing.Point(710, 111)
        Me.AlarmOff.Name = "AlarmOff"
        Me.AlarmOff.Size = New System.Drawing.Size(99, 24)
        Me.AlarmOff.TabIndex = 91
        Me.AlarmOff.Text = "Mute Alarm"
        Me.AlarmOff.UseVisualStyleBackColor = True
        '
        'AlarmSource
        '
        Me.AlarmSource.AutoSize = True
        Me.AlarmSource.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.AlarmSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmSource.Location = New System.Drawing.Point(718, 138)
        Me.AlarmSource.Name = "AlarmSource"
        Me.AlarmSource.Size = New System.Drawing.Size(98, 16)
        Me.AlarmSource.TabIndex = 94
        Me.AlarmSource.Text = "                              "
        '
        'ShowGraphNotes
        '
        Me.ShowGraphNotes.AutoSize = True
        Me.ShowGraphNotes.Checked = True
        Me.ShowGraphNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowGraphNotes.Location = New System.Drawing.Point(605, 214)
        Me.ShowGraphNotes.Name = "ShowGraphNotes"
        Me.ShowGraphNotes.Size = New System.Drawing.Size(84, 17)
        Me.ShowGraphNotes.TabIndex = 95
        Me.ShowGraphNotes.Text = "Show Notes"
        Me.ShowGraphNotes.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(621, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Fan Graph"
        '
        'HTTPCheckBox
        '
        Me.HTTPCheckBox.AutoSize = True
        Me.HTTPCheckBox.Location = New System.Drawing.Point(826, 58)
        Me.HTTPCheckBox.Name = "HTTPCheckBox"
        Me.HTTPCheckBox.Size = New System.Drawing.Size(79, 17)
        Me.HTTPCheckBox.TabIndex = 97
        Me.HTTPCheckBox.Text = "HTTP Only"
        Me.HTTPCheckBox.UseVisualStyleBackColor = True
        '
        'MailCheckBox
        '
        Me.MailCheckBox.AutoSize = True
        Me.MailCheckBox.Location = New System.Drawing.Point(826, 74)
        Me.MailCheckBox.Name = "MailCheckBox"
        Me.MailCheckBox.Size = New System.Drawing.Size(128, 17)
        Me.MailCheckBox.TabIndex = 98
        Me.MailCheckBox.Text = "Enable Email Logging"
        Me.MailCheckBox.UseVisualStyleBackColor = True
        '
        'FireVarLabel
        '
        Me.FireVarLabel.AutoSize = True
        Me.FireVarLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireVarLabel.Location = New System.Drawing.Point(450, 28)
        Me.FireVarLabel.Name = "FireVarLabel"
        Me.FireVarLabel.Size = New System.Drawing.Size(128, 13)
        Me.FireVarLabel.TabIndex = 99
        Me.FireVarLabel.Text = "Fire Control Statistics"
        '
        'FireVar
        '
        Me.FireVar.AutoSize = True
        Me.FireVar.Location = New System.Drawing.Point(447, 58)
        Me.FireVar.Name = "FireVar"
        Me.FireVar.Size = New System.Drawing.Size(43, 13)
        Me.FireVar.TabIndex = 100
        Me.FireVar.Text = "            "
        '
        'StabilityLabel
        '
        Me.StabilityLabel.AutoSize = True
        Me.StabilityLabel.Location = New System.Drawing.Point(440, 42)
        Me.StabilityLabel.Name = "StabilityLabel"
        Me.StabilityLabel.Size = New System.Drawing.Size(43, 13)
        Me.StabilityLabel.TabIndex = 101
        Me.StabilityLabel.Text = "Stability"
        '
        'FuelUsageLabel
        '
        Me.FuelUsageLabel.AutoSize = True
        Me.FuelUsageLabel.Location = New System.Drawing.Point(526, 42)
        Me.FuelUsageLabel.Name = "FuelUsageLabel"
        Me.FuelUsageLabel.Size = New System.Drawing.Size(61, 13)
        Me.FuelUsageLabel.TabIndex = 102
        Me.FuelUsageLabel.Text = "Fuel Usage"
        '
        'FireUsage
        '
        Me.FireUsage.AutoSize = True
        Me.FireUsage.Location = New System.Drawing.Point(539, 58)
        Me.FireUsage.Name = "FireUsage"
        Me.FireUsage.Size = New System.Drawing.Size(28, 13)
        Me.FireUsage.TabIndex = 103
        Me.FireUsage.Text = "       "
        '
        'TimedCookEnabled
        '
        Me.TimedCookEnabled.AutoSize = True
        Me.TimedCookEnabled.Location = New System.Drawing.Point(826, 139)
        Me.TimedCookEnabled.Name = "TimedCookEnabled"
        Me.TimedCookEnabled.Size = New System.Drawing.Size(83, 17)
        Me.TimedCookEnabled.TabIndex = 104
        Me.TimedCookEnabled.Text = "Timed Cook"
        Me.TimedCookEnabled.UseVisualStyleBackColor = True
        '
        'TimedCookRemainingTime
        '
        Me.TimedCookRemainingTime.Enabled = False
        Me.TimedCookRemainingTime.Location = New System.Drawing.Point(856, 158)
        Me.TimedCookRemainingTime.Name = "TimedCookRemainingTime"
        Me.TimedCookRemainingTime.Size = New System.Drawing.Size(30, 20)
        Me.TimedCookRemainingTime.TabIndex = 105
        Me.TimedCookRemainingTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TimedCookRemainingTime.Visible = False
        '
        'TimedCookFutureTemp
        '
        Me.TimedCookFutureTemp.Enabled = False
        Me.TimedCookFutureTemp.Location = New System.Drawing.Point(108, 110)
        Me.TimedCookFutureTemp.Name = "TimedCookFutureTemp"
        Me.TimedCookFutureTemp.Size = New System.Drawing.Size(26, 20)
        Me.TimedCookFutureTemp.TabIndex = 107
        Me.TimedCookFutureTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TimedCookFutureTemp.Visible = False
        '
        'EnableTwitter
        '
        Me.EnableTwitter.AutoSize = True
        Me.EnableTwitter.Location = New System.Drawing.Point(826, 91)
        Me.EnableTwitter.Name = "EnableTwitter"
        Me.EnableTwitter.Size = New System.Drawing.Size(94, 17)
        Me.EnableTwitter.TabIndex = 108
        Me.EnableTwitter.Text = "Enable Twitter"
        Me.EnableTwitter.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RampedCook)
        Me.GroupBox1.Controls.Add(Me.TimedCookTempLabel)
        Me.GroupBox1.Controls.Add(Me.TimedCookTimeLabel)
        Me.GroupBox1.Controls.Add(Me.TimedCookFutureTemp)
        Me.GroupBox1.Location = New System.Drawing.Point(815, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(137, 132)
        Me.GroupBox1.TabIndex = 109
        Me.GroupBox1.TabStop = False
        '
        'RampedCook
        '
        Me.RampedCook.AutoSize = True
        Me.RampedCook.Location = New System.Drawing.Point(11, 74)
        Me.RampedCook.Name = "RampedCook"
        Me.RampedCook.Size = New System.Drawing.Size(94, 17)
        Me.RampedCook.TabIndex = 110
        Me.RampedCook.Text = "Ramped Cook"
        Me.RampedCook.UseVisualStyleBackColor = True
        '
        'TimedCookTempLabel
        '
        Me.TimedCookTempLabel.AutoSize = True
        Me.TimedCookTempLabel.Location = New System.Drawing.Point(74, 113)
        Me.TimedCookTempLabel.Name = "TimedCookTempLabel"
        Me.TimedCookTempLabel.Size = New System.Drawing.Size(34, 13)
        Me.TimedCookTempLabel.TabIndex = 109
        Me.TimedCookTempLabel.Text = "Temp"
        Me.TimedCookTempLabel.Visible = False
        '
        'TimedCookTimeLabel
        '
        Me.TimedCookTimeLabel.AutoSize = True
        Me.TimedCookTimeLabel.Location = New System.Drawing.Point(10, 113)
        Me.TimedCookTimeLabel.Name = "TimedCookTimeLabel"
        Me.TimedCookTimeLabel.Size = New System.Drawing.Size(30, 13)
        Me.TimedCookTimeLabel.TabIndex = 108
        Me.TimedCookTimeLabel.Text = "Time"
        Me.TimedCookTimeLabel.Visible = False
        '
        'StokerLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 574)
        Me.Controls.Add(Me.EnableTwitter)
        Me.Controls.Add(Me.TimedCookRemainingTime)
        Me.Controls.Add(Me.TimedCookEnabled)
        Me.Controls.Add(Me.FireUsage)
        Me.Controls.Add(Me.FuelUsageLabel)
        Me.Controls.Add(Me.StabilityLabel)
        Me.Controls.Add(Me.FireVar)
        Me.Controls.Add(Me.FireVarLabel)
        Me.Controls.Add(Me.MailCheckBox)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.HTTPCheckBox)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ShowGraphNotes)
        Me.Controls.Add(Me.AlarmSource)
        Me.Controls.Add(Me.AlarmOff)
        Me.Controls.Add(Me.FanCheckBox)
        Me.Controls.Add(Me.Fan)
        Me.Controls.Add(Me.FanBar)
        Me.Controls.Add(Me.AutoLidDetection)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.RampToggle)
        Me.Controls.Add(Me.UpdateStokerButton)
        Me.Controls.Add(Me.Ramp)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ElapsedMinute)
        Me.Controls.Add(Me.ElapsedHour)
        Me.Controls.Add(Me.FireLabel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.FireHigh)
        Me.Controls.Add(Me.FireLow)
        Me.Controls.Add(Me.FireTarget)
        Me.Controls.Add(Me.FireCurrent)
        Me.Controls.Add(Me.FireText)
        Me.Controls.Add(Me.zg1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GrillTemp)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CurrentTempLabel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.StatusText)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.URL)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.HelpButton = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "StokerLog"
        Me.Text = "StokerLog"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
