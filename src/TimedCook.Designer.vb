<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimedCook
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TimedCookPeriod1 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookTemp1 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookTemp2 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookPeriod2 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookTemp3 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookPeriod3 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookTemp4 = New System.Windows.Forms.NumericUpDown()
        Me.TimedCookPeriod4 = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TimedCookTriggerTime1 = New System.Windows.Forms.TextBox()
        Me.TimedCookTriggerTime2 = New System.Windows.Forms.TextBox()
        Me.TimedCookTriggerTime3 = New System.Windows.Forms.TextBox()
        Me.TimedCookTriggerTime4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TimedCookUpdateButton = New System.Windows.Forms.Button()
        CType(Me.TimedCookPeriod1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookTemp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookTemp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookPeriod2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookTemp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookPeriod3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookTemp4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedCookPeriod4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(411, 26)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Use this window to program the stoker to change temperatures based on time periods." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Check " & Global.Microsoft.VisualBasic.ChrW(34) & "Timed Cook" & Global.Microsoft.VisualBasic.ChrW(34) & " in main interface to enable this feature."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(121, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 26)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Time Period" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Total Minutes)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(214, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 26)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "New " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Temperature"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimedCookPeriod1
        '
        Me.TimedCookPeriod1.Location = New System.Drawing.Point(129, 78)
        Me.TimedCookPeriod1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TimedCookPeriod1.Name = "TimedCookPeriod1"
        Me.TimedCookPeriod1.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookPeriod1.TabIndex = 5
        Me.TimedCookPeriod1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TimedCookTemp1
        '
        Me.TimedCookTemp1.Location = New System.Drawing.Point(217, 78)
        Me.TimedCookTemp1.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TimedCookTemp1.Name = "TimedCookTemp1"
        Me.TimedCookTemp1.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookTemp1.TabIndex = 6
        Me.TimedCookTemp1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'TimedCookTemp2
        '
        Me.TimedCookTemp2.Location = New System.Drawing.Point(217, 104)
        Me.TimedCookTemp2.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TimedCookTemp2.Name = "TimedCookTemp2"
        Me.TimedCookTemp2.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookTemp2.TabIndex = 8
        Me.TimedCookTemp2.Value = New Decimal(New Integer() {51, 0, 0, 0})
        '
        'TimedCookPeriod2
        '
        Me.TimedCookPeriod2.Location = New System.Drawing.Point(129, 104)
        Me.TimedCookPeriod2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TimedCookPeriod2.Name = "TimedCookPeriod2"
        Me.TimedCookPeriod2.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookPeriod2.TabIndex = 7
        Me.TimedCookPeriod2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'TimedCookTemp3
        '
        Me.TimedCookTemp3.Location = New System.Drawing.Point(217, 130)
        Me.TimedCookTemp3.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TimedCookTemp3.Name = "TimedCookTemp3"
        Me.TimedCookTemp3.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookTemp3.TabIndex = 10
        Me.TimedCookTemp3.Value = New Decimal(New Integer() {52, 0, 0, 0})
        '
        'TimedCookPeriod3
        '
        Me.TimedCookPeriod3.Location = New System.Drawing.Point(129, 130)
        Me.TimedCookPeriod3.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TimedCookPeriod3.Name = "TimedCookPeriod3"
        Me.TimedCookPeriod3.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookPeriod3.TabIndex = 9
        Me.TimedCookPeriod3.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'TimedCookTemp4
        '
        Me.TimedCookTemp4.Location = New System.Drawing.Point(217, 156)
        Me.TimedCookTemp4.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.TimedCookTemp4.Name = "TimedCookTemp4"
        Me.TimedCookTemp4.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookTemp4.TabIndex = 12
        Me.TimedCookTemp4.Value = New Decimal(New Integer() {53, 0, 0, 0})
        '
        'TimedCookPeriod4
        '
        Me.TimedCookPeriod4.Location = New System.Drawing.Point(129, 156)
        Me.TimedCookPeriod4.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TimedCookPeriod4.Name = "TimedCookPeriod4"
        Me.TimedCookPeriod4.Size = New System.Drawing.Size(60, 20)
        Me.TimedCookPeriod4.TabIndex = 11
        Me.TimedCookPeriod4.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(304, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 26)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Time Left " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to Trigger"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimedCookTriggerTime1
        '
        Me.TimedCookTriggerTime1.Enabled = False
        Me.TimedCookTriggerTime1.Location = New System.Drawing.Point(308, 78)
        Me.TimedCookTriggerTime1.Name = "TimedCookTriggerTime1"
        Me.TimedCookTriggerTime1.Size = New System.Drawing.Size(50, 20)
        Me.TimedCookTriggerTime1.TabIndex = 14
        '
        'TimedCookTriggerTime2
        '
        Me.TimedCookTriggerTime2.Enabled = False
        Me.TimedCookTriggerTime2.Location = New System.Drawing.Point(308, 103)
        Me.TimedCookTriggerTime2.Name = "TimedCookTriggerTime2"
        Me.TimedCookTriggerTime2.Size = New System.Drawing.Size(50, 20)
        Me.TimedCookTriggerTime2.TabIndex = 15
        '
        'TimedCookTriggerTime3
        '
        Me.TimedCookTriggerTime3.Enabled = False
        Me.TimedCookTriggerTime3.Location = New System.Drawing.Point(308, 130)
        Me.TimedCookTriggerTime3.Name = "TimedCookTriggerTime3"
        Me.TimedCookTriggerTime3.Size = New System.Drawing.Size(50, 20)
        Me.TimedCookTriggerTime3.TabIndex = 16
        '
        'TimedCookTriggerTime4
        '
        Me.TimedCookTriggerTime4.Enabled = False
        Me.TimedCookTriggerTime4.Location = New System.Drawing.Point(308, 155)
        Me.TimedCookTriggerTime4.Name = "TimedCookTriggerTime4"
        Me.TimedCookTriggerTime4.Size = New System.Drawing.Size(50, 20)
        Me.TimedCookTriggerTime4.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(57, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Timer #1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(57, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Timer #2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(57, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Timer #3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(57, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Timer #4"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(383, 194)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Done"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TimedCookUpdateButton
        '
        Me.TimedCookUpdateButton.Enabled = False
        Me.TimedCookUpdateButton.ForeColor = System.Drawing.Color.Red
        Me.TimedCookUpdateButton.Location = New System.Drawing.Point(383, 153)
        Me.TimedCookUpdateButton.Name = "TimedCookUpdateButton"
        Me.TimedCookUpdateButton.Size = New System.Drawing.Size(75, 23)
        Me.TimedCookUpdateButton.TabIndex = 23
        Me.TimedCookUpdateButton.Text = "Update"
        Me.TimedCookUpdateButton.UseVisualStyleBackColor = True
        '
        'TimedCook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 229)
        Me.Controls.Add(Me.TimedCookUpdateButton)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TimedCookTriggerTime4)
        Me.Controls.Add(Me.TimedCookTriggerTime3)
        Me.Controls.Add(Me.TimedCookTriggerTime2)
        Me.Controls.Add(Me.TimedCookTriggerTime1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TimedCookTemp4)
        Me.Controls.Add(Me.TimedCookPeriod4)
        Me.Controls.Add(Me.TimedCookTemp3)
        Me.Controls.Add(Me.TimedCookPeriod3)
        Me.Controls.Add(Me.TimedCookTemp2)
        Me.Controls.Add(Me.TimedCookPeriod2)
        Me.Controls.Add(Me.TimedCookTemp1)
        Me.Controls.Add(Me.TimedCookPeriod1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "TimedCook"
        Me.Text = "Timed Cooking"
        CType(Me.TimedCookPeriod1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookTemp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookTemp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookPeriod2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookTemp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookPeriod3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookTemp4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedCookPeriod4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TimedCookPeriod1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookTemp1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookTemp2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookPeriod2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookTemp3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookPeriod3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookTemp4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimedCookPeriod4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TimedCookTriggerTime1 As System.Windows.Forms.TextBox
    Friend WithEvents TimedCookTriggerTime2 As System.Windows.Forms.TextBox
    Friend WithEvents TimedCookTriggerTime3 As System.Windows.Forms.TextBox
    Friend WithEvents TimedCookTriggerTime4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TimedCookUpdateButton As System.Windows.Forms.Button
End Class
