<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Advanced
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
        Me.KeepWarmPercent = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.AutoLidTempDrop = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LogFile = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LidOpenDelay = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'KeepWarmPercent
        '
        Me.KeepWarmPercent.Location = New System.Drawing.Point(167, 28)
        Me.KeepWarmPercent.Name = "KeepWarmPercent"
        Me.KeepWarmPercent.Size = New System.Drawing.Size(25, 20)
        Me.KeepWarmPercent.TabIndex = 85
        Me.KeepWarmPercent.Text = "70"
        Me.KeepWarmPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 31)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(138, 13)
        Me.Label20.TabIndex = 83
        Me.Label20.Text = "Keep Warm Margin Percent"
        '
        'AutoLidTempDrop
        '
        Me.AutoLidTempDrop.Location = New System.Drawing.Point(167, 57)
        Me.AutoLidTempDrop.Name = "AutoLidTempDrop"
        Me.AutoLidTempDrop.Size = New System.Drawing.Size(22, 20)
        Me.AutoLidTempDrop.TabIndex = 86
        Me.AutoLidTempDrop.Text = "5"
        Me.AutoLidTempDrop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 13)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Auto Lid Det. Temp Drop/sec"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Log File"
        '
        'LogFile
        '
        Me.LogFile.Location = New System.Drawing.Point(58, 91)
        Me.LogFile.Name = "LogFile"
        Me.LogFile.Size = New System.Drawing.Size(517, 20)
        Me.LogFile.TabIndex = 92
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(581, 167)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 94
        Me.Button1.Text = "Done"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(581, 89)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 95
        Me.Button2.Text = "Change"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(220, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(147, 13)
        Me.Label3.TabIndex = 96
        Me.Label3.Text = "Auto Lid Time Delay (minutes)"
        '
        'LidOpenDelay
        '
        Me.LidOpenDelay.Location = New System.Drawing.Point(374, 56)
        Me.LidOpenDelay.Name = "LidOpenDelay"
        Me.LidOpenDelay.Size = New System.Drawing.Size(29, 20)
        Me.LidOpenDelay.TabIndex = 97
        '
        'Advanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 218)
        Me.Controls.Add(Me.LidOpenDelay)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LogFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AutoLidTempDrop)
        Me.Controls.Add(Me.KeepWarmPercent)
        Me.Controls.Add(Me.Label20)
        Me.Name = "Advanced"
        Me.Text = "Advanced"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KeepWarmPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents AutoLidTempDrop As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LogFile As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LidOpenDelay As System.Windows.Forms.TextBox
End Class
