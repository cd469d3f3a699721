<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StokerLog2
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
        Me.FireLabel2 = New System.Windows.Forms.Label()
        Me.ControlAlarm2On = New System.Windows.Forms.RadioButton()
        Me.Control2GraphCheck = New System.Windows.Forms.CheckBox()
        Me.FireHigh2 = New System.Windows.Forms.TextBox()
        Me.FireText2 = New System.Windows.Forms.TextBox()
        Me.FireLow2 = New System.Windows.Forms.TextBox()
        Me.FireTarget2 = New System.Windows.Forms.TextBox()
        Me.ControlAlarm2None = New System.Windows.Forms.RadioButton()
        Me.FireCurrent2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.RampToggle = New System.Windows.Forms.CheckBox()
        Me.Ramp = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrillTemp = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CurrentTempLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.zg2 = New ZedGraph.ZedGraphControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FanCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.FanBar2 = New System.Windows.Forms.ProgressBar()
        Me.FireUsage2 = New System.Windows.Forms.Label()
        Me.FuelUsag2Label = New System.Windows.Forms.Label()
        Me.StabilityLabel2 = New System.Windows.Forms.Label()
        Me.FireVar2 = New System.Windows.Forms.Label()
        Me.FireVarLabel2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'FireLabel2
        '
        Me.FireLabel2.AutoSize = True
        Me.FireLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireLabel2.Location = New System.Drawing.Point(2, 50)
        Me.FireLabel2.Name = "FireLabel2"
        Me.FireLabel2.Size = New System.Drawing.Size(54, 13)
        Me.FireLabel2.TabIndex = 114
        Me.FireLabel2.Text = "Control2"
        Me.FireLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ControlAlarm2On
        '
        Me.ControlAlarm2On.AutoSize = True
        Me.ControlAlarm2On.ForeColor = System.Drawing.Color.Red
        Me.ControlAlarm2On.Location = New System.Drawing.Point(269, 53)
        Me.ControlAlarm2On.Name = "ControlAlarm2On"
        Me.ControlAlarm2On.Size = New System.Drawing.Size(14, 13)
        Me.ControlAlarm2On.TabIndex = 105
        Me.ControlAlarm2On.TabStop = True
        Me.ControlAlarm2On.UseVisualStyleBackColor = True
        '
        'Control2GraphCheck
        '
        Me.Control2GraphCheck.AutoSize = True
        Me.Control2GraphCheck.Checked = True
        Me.Control2GraphCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Control2GraphCheck.Location = New System.Drawing.Point(446, 50)
        Me.Control2GraphCheck.Name = "Control2GraphCheck"
        Me.Control2GraphCheck.Size = New System.Drawing.Size(15, 14)
        Me.Control2GraphCheck.TabIndex = 112
        Me.Control2GraphCheck.UseVisualStyleBackColor = True
        '
        'FireHigh2
        '
        Me.FireHigh2.Location = New System.Drawing.Point(333, 49)
        Me.FireHigh2.Name = "FireHigh2"
        Me.FireHigh2.Size = New System.Drawing.Size(25, 20)
        Me.FireHigh2.TabIndex = 111
        Me.FireHigh2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FireHigh2.Visible = False
        '
        'FireText2
        '
        Me.FireText2.Location = New System.Drawing.Point(58, 48)
        Me.FireText2.Name = "FireText2"
        Me.FireText2.Size = New System.Drawing.Size(96, 20)
        Me.FireText2.TabIndex = 107
        '
        'FireLow2
        '
        Me.FireLow2.Location = New System.Drawing.Point(299, 49)
        Me.FireLow2.Name = "FireLow2"
        Me.FireLow2.Size = New System.Drawing.Size(25, 20)
        Me.FireLow2.TabIndex = 110
        Me.FireLow2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FireLow2.Visible = False
        '
        'FireTarget2
        '
        Me.FireTarget2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireTarget2.Location = New System.Drawing.Point(206, 48)
        Me.FireTarget2.Name = "FireTarget2"
        Me.FireTarget2.Size = New System.Drawing.Size(33, 22)
        Me.FireTarget2.TabIndex = 109
        Me.FireTarget2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ControlAlarm2None
        '
        Me.ControlAlarm2None.AutoSize = True
        Me.ControlAlarm2None.Location = New System.Drawing.Point(245, 53)
        Me.ControlAlarm2None.Name = "ControlAlarm2None"
        Me.ControlAlarm2None.Size = New System.Drawing.Size(14, 13)
        Me.ControlAlarm2None.TabIndex = 104
        Me.ControlAlarm2None.TabStop = True
        Me.ControlAlarm2None.UseVisualStyleBackColor = True
        '
        'FireCurrent2
        '
        Me.FireCurrent2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FireCurrent2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireCurrent2.ForeColor = System.Drawing.Color.LavenderBlush
        Me.FireCurrent2.Location = New System.Drawing.Point(158, 45)
        Me.FireCurrent2.Name = "FireCurrent2"
        Me.FireCurrent2.Size = New System.Drawing.Size(45, 26)
        Me.FireCurrent2.TabIndex = 108
        Me.FireCurrent2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(303, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 130
        Me.Label19.Text = "Fire Alarm"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(179, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 129
        Me.Label18.Text = "Temps"
        '
        'RampToggle
        '
        Me.RampToggle.AutoSize = True
        Me.RampToggle.Location = New System.Drawing.Point(393, 31)
        Me.RampToggle.Name = "RampToggle"
        Me.RampToggle.Size = New System.Drawing.Size(15, 14)
        Me.RampToggle.TabIndex = 128
        Me.RampToggle.UseVisualStyleBackColor = True
        '
        'Ramp
        '
        Me.Ramp.AutoSize = True
        Me.Ramp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ramp.Location = New System.Drawing.Point(369, 10)
        Me.Ramp.Name = "Ramp"
        Me.Ramp.Size = New System.Drawing.Size(72, 13)
        Me.Ramp.TabIndex = 127
        Me.Ramp.Text = "Keep Warm"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(265, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 13)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "On"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(240, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 13)
        Me.Label15.TabIndex = 124
        Me.Label15.Text = "Off"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(249, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 13)
        Me.Label14.TabIndex = 123
        Me.Label14.Text = "Alarm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(434, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 121
        Me.Label5.Text = "Graph"
        '
        'GrillTemp
        '
        Me.GrillTemp.AutoSize = True
        Me.GrillTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrillTemp.Location = New System.Drawing.Point(326, 25)
        Me.GrillTemp.Name = "GrillTemp"
        Me.GrillTemp.Size = New System.Drawing.Size(33, 15)
        Me.GrillTemp.TabIndex = 118
        Me.GrillTemp.Text = "High"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(294, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 15)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Low"
        '
        'CurrentTempLabel
        '
        Me.CurrentTempLabel.AutoSize = True
        Me.CurrentTempLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentTempLabel.Location = New System.Drawing.Point(153, 23)
        Me.CurrentTempLabel.Name = "CurrentTempLabel"
        Me.CurrentTempLabel.Size = New System.Drawing.Size(47, 15)
        Me.CurrentTempLabel.TabIndex = 116
        Me.CurrentTempLabel.Text = "Current"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(195, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 15)
        Me.Label4.TabIndex = 115
        Me.Label4.Text = "Target"
        '
        'zg2
        '
        Me.zg2.Location = New System.Drawing.Point(12, 112)
        Me.zg2.Name = "zg2"
        Me.zg2.ScrollGrace = 0.0R
        Me.zg2.ScrollMaxX = 0.0R
        Me.zg2.ScrollMaxY = 0.0R
        Me.zg2.ScrollMaxY2 = 0.0R
        Me.zg2.ScrollMinX = 0.0R
        Me.zg2.ScrollMinY = 0.0R
        Me.zg2.ScrollMinY2 = 0.0R
        Me.zg2.Size = New System.Drawing.Size(948, 436)
        Me.zg2.TabIndex = 131
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(755, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "Fan Graph"
        '
        'FanCheckBox2
        '
        Me.FanCheckBox2.AutoSize = True
        Me.FanCheckBox2.Checked = True
        Me.FanCheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FanCheckBox2.Location = New System.Drawing.Point(812, 49)
        Me.FanCheckBox2.Name = "FanCheckBox2"
        Me.FanCheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.FanCheckBox2.TabIndex = 133
        Me.FanCheckBox2.UseVisualStyleBackColor = True
        '
        'FanBar2
        '
        Me.FanBar2.BackColor = System.Drawing.Color.White
        Me.FanBar2.ForeColor = System.Drawing.Color.Red
        Me.FanBar2.Location = New System.Drawing.Point(655, 48)
        Me.FanBar2.Maximum = 10
        Me.FanBar2.Name = "FanBar2"
        Me.FanBar2.Size = New System.Drawing.Size(94, 17)
        Me.FanBar2.TabIndex = 132
        '
        'FireUsage2
        '
        Me.FireUsage2.AutoSize = True
        Me.FireUsage2.Location = New System.Drawing.Point(584, 40)
        Me.FireUsage2.Name = "FireUsage2"
        Me.FireUsage2.Size = New System.Drawing.Size(28, 13)
        Me.FireUsage2.TabIndex = 139
        Me.FireUsage2.Text = "       "
        '
        'FuelUsag2Label
        '
        Me.FuelUsag2Label.AutoSize = True
        Me.FuelUsag2Label.Location = New System.Drawing.Point(571, 24)
        Me.FuelUsag2Label.Name = "FuelUsag2Label"
        Me.FuelUsag2Label.Size = New System.Drawing.Size(61, 13)
        Me.FuelUsag2Label.TabIndex = 138
        Me.FuelUsag2Label.Text = "Fuel Usage"
        '
        'StabilityLabel2
        '
        Me.StabilityLabel2.AutoSize = True
        Me.StabilityLabel2.Location = New System.Drawing.Point(485, 24)
        Me.StabilityLabel2.Name = "StabilityLabel2"
        Me.StabilityLabel2.Size = New System.Drawing.Size(43, 13)
        Me.StabilityLabel2.TabIndex = 137
        Me.StabilityLabel2.Text = "Stability"
        '
        'FireVar2
        '
        Me.FireVar2.AutoSize = True
        Me.FireVar2.Location = New System.Drawing.Point(492, 40)
        Me.FireVar2.Name = "FireVar2"
        Me.FireVar2.Size = New System.Drawing.Size(43, 13)
        Me.FireVar2.TabIndex = 136
        Me.FireVar2.Text = "            "
        '
        'FireVarLabel2
        '
        Me.FireVarLabel2.AutoSize = True
        Me.FireVarLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireVarLabel2.Location = New System.Drawing.Point(495, 10)
        Me.FireVarLabel2.Name = "FireVarLabel2"
        Me.FireVarLabel2.Size = New System.Drawing.Size(128, 13)
        Me.FireVarLabel2.TabIndex = 135
        Me.FireVarLabel2.Text = "Fire Control Statistics"
        '
        'StokerLog2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 560)
        Me.Controls.Add(Me.FireUsage2)
        Me.Controls.Add(Me.FuelUsag2Label)
        Me.Controls.Add(Me.StabilityLabel2)
        Me.Controls.Add(Me.FireVar2)
        Me.Controls.Add(Me.FireVarLabel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FanCheckBox2)
        Me.Controls.Add(Me.FanBar2)
        Me.Controls.Add(Me.zg2)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.RampToggle)
        Me.Controls.Add(Me.Ramp)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GrillTemp)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CurrentTempLabel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FireLabel2)
        Me.Controls.Add(Me.ControlAlarm2On)
        Me.Controls.Add(Me.Control2GraphCheck)
        Me.Controls.Add(Me.FireHigh2)
        Me.Controls.Add(Me.FireText2)
        Me.Controls.Add(Me.FireLow2)
        Me.Controls.Add(Me.FireTarget2)
        Me.Controls.Add(Me.ControlAlarm2None)
        Me.Controls.Add(Me.FireCurrent2)
        Me.Name = "StokerLog2"
        Me.Text = "StokerLog2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FireLabel2 As System.Windows.Forms.Label
    Friend WithEvents ControlAlarm2On As System.Windows.Forms.RadioButton
    Friend WithEvents Control2GraphCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FireHigh2 As System.Windows.Forms.TextBox
    Friend WithEvents FireText2 As System.Windows.Forms.TextBox
    Friend WithEvents FireLow2 As System.Windows.Forms.TextBox
    Friend WithEvents FireTarget2 As System.Windows.Forms.TextBox
    Friend WithEvents ControlAlarm2None As System.Windows.Forms.RadioButton
    Friend WithEvents FireCurrent2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents RampToggle As System.Windows.Forms.CheckBox
    Friend WithEvents Ramp As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GrillTemp As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CurrentTempLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents zg2 As ZedGraph.ZedGraphControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FanCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents FanBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents FireUsage2 As System.Windows.Forms.Label
    Friend WithEvents FuelUsag2Label As System.Windows.Forms.Label
    Friend WithEvents StabilityLabel2 As System.Windows.Forms.Label
    Friend WithEvents FireVar2 As System.Windows.Forms.Label
    Friend WithEvents FireVarLabel2 As System.Windows.Forms.Label
End Class
