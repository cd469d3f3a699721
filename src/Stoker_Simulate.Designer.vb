<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stoker_Simulate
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
        Me.SimulationFireTemp = New System.Windows.Forms.TrackBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Simulate = New System.Windows.Forms.CheckBox()
        Me.SimulateTemp = New System.Windows.Forms.TextBox()
        CType(Me.SimulationFireTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimulationFireTemp
        '
        Me.SimulationFireTemp.Location = New System.Drawing.Point(6, 47)
        Me.SimulationFireTemp.Maximum = 1000
        Me.SimulationFireTemp.Minimum = 20
        Me.SimulationFireTemp.Name = "SimulationFireTemp"
        Me.SimulationFireTemp.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SimulationFireTemp.Size = New System.Drawing.Size(45, 339)
        Me.SimulationFireTemp.TabIndex = 0
        Me.SimulationFireTemp.Tag = ""
        Me.SimulationFireTemp.TickFrequency = 10
        Me.SimulationFireTemp.Value = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(3, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Fire Temp"
        '
        'Simulate
        '
        Me.Simulate.AutoSize = True
        Me.Simulate.Location = New System.Drawing.Point(47, 75)
        Me.Simulate.Name = "Simulate"
        Me.Simulate.Size = New System.Drawing.Size(93, 17)
        Me.Simulate.TabIndex = 92
        Me.Simulate.Text = "Simulate Input"
        Me.Simulate.UseVisualStyleBackColor = True
        '
        'SimulateTemp
        '
        Me.SimulateTemp.Location = New System.Drawing.Point(69, 26)
        Me.SimulateTemp.Name = "SimulateTemp"
        Me.SimulateTemp.Size = New System.Drawing.Size(36, 20)
        Me.SimulateTemp.TabIndex = 93
        '
        'Stoker_Simulate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(152, 398)
        Me.Controls.Add(Me.SimulateTemp)
        Me.Controls.Add(Me.Simulate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SimulationFireTemp)
        Me.Name = "Stoker_Simulate"
        Me.Text = "Stoker_Simulate"
        CType(Me.SimulationFireTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SimulationFireTemp As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Simulate As System.Windows.Forms.CheckBox
    Friend WithEvents SimulateTemp As System.Windows.Forms.TextBox
End Class
