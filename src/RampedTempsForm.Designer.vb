<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RampedTempsForm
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
        Me.RampedTempCurrent1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RampedTempProbes1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RampedTempTarget1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RampedTempApplyButton = New System.Windows.Forms.Button()
        Me.RampedTempTarget2 = New System.Windows.Forms.TextBox()
        Me.RampedTempProbes2 = New System.Windows.Forms.ComboBox()
        Me.RampedTempCurrent2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'RampedTempCurrent1
        '
        Me.RampedTempCurrent1.Location = New System.Drawing.Point(173, 66)
        Me.RampedTempCurrent1.Name = "RampedTempCurrent1"
        Me.RampedTempCurrent1.Size = New System.Drawing.Size(58, 20)
        Me.RampedTempCurrent1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(63, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Probe"
        '
        'RampedTempProbes1
        '
        Me.RampedTempProbes1.FormattingEnabled = True
        Me.RampedTempProbes1.Location = New System.Drawing.Point(27, 63)
        Me.RampedTempProbes1.Name = "RampedTempProbes1"
        Me.RampedTempProbes1.Size = New System.Drawing.Size(121, 21)
        Me.RampedTempProbes1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(166, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Trigger Temp"
        '
        'RampedTempTarget1
        '
        Me.RampedTempTarget1.Location = New System.Drawing.Point(260, 66)
        Me.RampedTempTarget1.Name = "RampedTempTarget1"
        Me.RampedTempTarget1.Size = New System.Drawing.Size(58, 20)
        Me.RampedTempTarget1.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(252, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "New Fire Temp"
        '
        'RampedTempApplyButton
        '
        Me.RampedTempApplyButton.Location = New System.Drawing.Point(347, 116)
        Me.RampedTempApplyButton.Name = "RampedTempApplyButton"
        Me.RampedTempApplyButton.Size = New System.Drawing.Size(75, 23)
        Me.RampedTempApplyButton.TabIndex = 6
        Me.RampedTempApplyButton.Text = "Apply"
        Me.RampedTempApplyButton.UseVisualStyleBackColor = True
        '
        'RampedTempTarget2
        '
        Me.RampedTempTarget2.Location = New System.Drawing.Point(261, 93)
        Me.RampedTempTarget2.Name = "RampedTempTarget2"
        Me.RampedTempTarget2.Size = New System.Drawing.Size(58, 20)
        Me.RampedTempTarget2.TabIndex = 5
        '
        'RampedTempProbes2
        '
        Me.RampedTempProbes2.FormattingEnabled = True
        Me.RampedTempProbes2.Location = New System.Drawing.Point(28, 90)
        Me.RampedTempProbes2.Name = "RampedTempProbes2"
        Me.RampedTempProbes2.Size = New System.Drawing.Size(121, 21)
        Me.RampedTempProbes2.TabIndex = 3
        '
        'RampedTempCurrent2
        '
        Me.RampedTempCurrent2.Location = New System.Drawing.Point(174, 93)
        Me.RampedTempCurrent2.Name = "RampedTempCurrent2"
        Me.RampedTempCurrent2.Size = New System.Drawing.Size(58, 20)
        Me.RampedTempCurrent2.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(320, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Select probe name and temperature at which to change fire target." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'RampedTempsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 155)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RampedTempTarget2)
        Me.Controls.Add(Me.RampedTempProbes2)
        Me.Controls.Add(Me.RampedTempCurrent2)
        Me.Controls.Add(Me.RampedTempApplyButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RampedTempTarget1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RampedTempProbes1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RampedTempCurrent1)
        Me.Name = "RampedTempsForm"
        Me.Text = "Ramping Temperatures"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RampedTempCurrent1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RampedTempProbes1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RampedTempTarget1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RampedTempApplyButton As System.Windows.Forms.Button
    Friend WithEvents RampedTempTarget2 As System.Windows.Forms.TextBox
    Friend WithEvents RampedTempProbes2 As System.Windows.Forms.ComboBox
    Friend WithEvents RampedTempCurrent2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
