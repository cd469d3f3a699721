<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlarmSettings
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TimedAlarm = New System.Windows.Forms.CheckBox()
        Me.AlarmMinutes0 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AlarmMinutes1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AlarmMinutes2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FireAlarmFile = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ProbeAlarmFile0 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ProbeAlarmFile1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ProbeAlarmFile2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timed0AlarmFile = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Timed1AlarmFile = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Timed2AlarmFile = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ConnectionAlarm = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.WebAlarm = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TimedAlarm
        '
        Me.TimedAlarm.Location = New System.Drawing.Point(12, 12)
        Me.TimedAlarm.Name = "TimedAlarm"
        Me.TimedAlarm.Size = New System.Drawing.Size(200, 20)
        Me.TimedAlarm.TabIndex = 0
        Me.TimedAlarm.Text = "Timed Alarms"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Timed Alarm 1 (minutes)"
        '
        'AlarmMinutes0
        '
        Me.AlarmMinutes0.Location = New System.Drawing.Point(150, 38)
        Me.AlarmMinutes0.Name = "AlarmMinutes0"
        Me.AlarmMinutes0.Size = New System.Drawing.Size(50, 20)
        Me.AlarmMinutes0.TabIndex = 1
        Me.AlarmMinutes0.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Timed Alarm 2 (minutes)"
        '
        'AlarmMinutes1
        '
        Me.AlarmMinutes1.Location = New System.Drawing.Point(150, 64)
        Me.AlarmMinutes1.Name = "AlarmMinutes1"
        Me.AlarmMinutes1.Size = New System.Drawing.Size(50, 20)
        Me.AlarmMinutes1.TabIndex = 2
        Me.AlarmMinutes1.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Timed Alarm 3 (minutes)"
        '
        'AlarmMinutes2
        '
        Me.AlarmMinutes2.Location = New System.Drawing.Point(150, 90)
        Me.AlarmMinutes2.Name = "AlarmMinutes2"
        Me.AlarmMinutes2.Size = New System.Drawing.Size(50, 20)
        Me.AlarmMinutes2.TabIndex = 3
        Me.AlarmMinutes2.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Fire Alarm Sound"
        '
        'FireAlarmFile
        '
        Me.FireAlarmFile.Location = New System.Drawing.Point(150, 116)
        Me.FireAlarmFile.Name = "FireAlarmFile"
        Me.FireAlarmFile.Size = New System.Drawing.Size(260, 20)
        Me.FireAlarmFile.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Probe 1 Alarm Sound"
        '
        'ProbeAlarmFile0
        '
        Me.ProbeAlarmFile0.Location = New System.Drawing.Point(150, 142)
        Me.ProbeAlarmFile0.Name = "ProbeAlarmFile0"
        Me.ProbeAlarmFile0.Size = New System.Drawing.Size(260, 20)
        Me.ProbeAlarmFile0.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Probe 2 Alarm Sound"
        '
        'ProbeAlarmFile1
        '
        Me.ProbeAlarmFile1.Location = New System.Drawing.Point(150, 168)
        Me.ProbeAlarmFile1.Name = "ProbeAlarmFile1"
        Me.ProbeAlarmFile1.Size = New System.Drawing.Size(260, 20)
        Me.ProbeAlarmFile1.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Probe 3 Alarm Sound"
        '
        'ProbeAlarmFile2
        '
        Me.ProbeAlarmFile2.Location = New System.Drawing.Point(150, 194)
        Me.ProbeAlarmFile2.Name = "ProbeAlarmFile2"
        Me.ProbeAlarmFile2.Size = New System.Drawing.Size(260, 20)
        Me.ProbeAlarmFile2.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Timed Alarm 1 Sound"
        '
        'Timed0AlarmFile
        '
        Me.Timed0AlarmFile.Location = New System.Drawing.Point(150, 220)
        Me.Timed0AlarmFile.Name = "Timed0AlarmFile"
        Me.Timed0AlarmFile.Size = New System.Drawing.Size(260, 20)
        Me.Timed0AlarmFile.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Timed Alarm 2 Sound"
        '
        'Timed1AlarmFile
        '
        Me.Timed1AlarmFile.Location = New System.Drawing.Point(150, 246)
        Me.Timed1AlarmFile.Name = "Timed1AlarmFile"
        Me.Timed1AlarmFile.Size = New System.Drawing.Size(260, 20)
        Me.Timed1AlarmFile.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 275)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Timed Alarm 3 Sound"
        '
        'Timed2AlarmFile
        '
        Me.Timed2AlarmFile.Location = New System.Drawing.Point(150, 272)
        Me.Timed2AlarmFile.Name = "Timed2AlarmFile"
        Me.Timed2AlarmFile.Size = New System.Drawing.Size(260, 20)
        Me.Timed2AlarmFile.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 301)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Connection Alarm Sound"
        '
        'ConnectionAlarm
        '
        Me.ConnectionAlarm.Location = New System.Drawing.Point(150, 298)
        Me.ConnectionAlarm.Name = "ConnectionAlarm"
        Me.ConnectionAlarm.Size = New System.Drawing.Size(260, 20)
        Me.ConnectionAlarm.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 327)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Web Alarm URL"
        '
        'WebAlarm
        '
        Me.WebAlarm.Location = New System.Drawing.Point(150, 324)
        Me.WebAlarm.Name = "WebAlarm"
        Me.WebAlarm.Size = New System.Drawing.Size(260, 20)
        Me.WebAlarm.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(150, 354)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Done"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'AlarmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 390)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TimedAlarm)
        Me.Controls.Add(Me.AlarmMinutes0)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.AlarmMinutes1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.AlarmMinutes2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FireAlarmFile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ProbeAlarmFile0)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ProbeAlarmFile1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ProbeAlarmFile2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Timed0AlarmFile)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Timed1AlarmFile)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Timed2AlarmFile)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ConnectionAlarm)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.WebAlarm)
        Me.Controls.Add(Me.Label13)
        Me.Name = "AlarmSettings"
        Me.Text = "Alarms"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimedAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents AlarmMinutes0 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AlarmMinutes1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AlarmMinutes2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FireAlarmFile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ProbeAlarmFile0 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProbeAlarmFile1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ProbeAlarmFile2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Timed0AlarmFile As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Timed1AlarmFile As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Timed2AlarmFile As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ConnectionAlarm As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents WebAlarm As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
