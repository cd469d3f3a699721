<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TwitterForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TwitterForm))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TwitterTest = New System.Windows.Forms.Button()
        Me.TwitterClose = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TwitterInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TwitterPinTextBox = New System.Windows.Forms.TextBox()
        Me.TwitterGetPinButton = New System.Windows.Forms.Button()
        Me.TwitterStatusTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.TwitterInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(522, 52)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'TwitterTest
        '
        Me.TwitterTest.Enabled = False
        Me.TwitterTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TwitterTest.Location = New System.Drawing.Point(383, 81)
        Me.TwitterTest.Name = "TwitterTest"
        Me.TwitterTest.Size = New System.Drawing.Size(105, 22)
        Me.TwitterTest.TabIndex = 7
        Me.TwitterTest.Text = "Finalize And Test"
        Me.TwitterTest.UseVisualStyleBackColor = True
        '
        'TwitterClose
        '
        Me.TwitterClose.Location = New System.Drawing.Point(192, 135)
        Me.TwitterClose.Name = "TwitterClose"
        Me.TwitterClose.Size = New System.Drawing.Size(75, 23)
        Me.TwitterClose.TabIndex = 8
        Me.TwitterClose.Text = "Done"
        Me.TwitterClose.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 26)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Update Interval" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Minutes)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TwitterInterval
        '
        Me.TwitterInterval.Location = New System.Drawing.Point(90, 135)
        Me.TwitterInterval.Name = "TwitterInterval"
        Me.TwitterInterval.Size = New System.Drawing.Size(78, 20)
        Me.TwitterInterval.TabIndex = 10
        Me.TwitterInterval.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "PIN"
        '
        'TwitterPinTextBox
        '
        Me.TwitterPinTextBox.Location = New System.Drawing.Point(85, 82)
        Me.TwitterPinTextBox.Name = "TwitterPinTextBox"
        Me.TwitterPinTextBox.Size = New System.Drawing.Size(194, 20)
        Me.TwitterPinTextBox.TabIndex = 12
        '
        'TwitterGetPinButton
        '
        Me.TwitterGetPinButton.Location = New System.Drawing.Point(293, 80)
        Me.TwitterGetPinButton.Name = "TwitterGetPinButton"
        Me.TwitterGetPinButton.Size = New System.Drawing.Size(75, 23)
        Me.TwitterGetPinButton.TabIndex = 13
        Me.TwitterGetPinButton.Text = "Get PIN"
        Me.TwitterGetPinButton.UseVisualStyleBackColor = True
        '
        'TwitterStatusTextBox
        '
        Me.TwitterStatusTextBox.Location = New System.Drawing.Point(85, 108)
        Me.TwitterStatusTextBox.Name = "TwitterStatusTextBox"
        Me.TwitterStatusTextBox.Size = New System.Drawing.Size(403, 20)
        Me.TwitterStatusTextBox.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Status"
        '
        'TwitterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(566, 178)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TwitterStatusTextBox)
        Me.Controls.Add(Me.TwitterGetPinButton)
        Me.Controls.Add(Me.TwitterPinTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TwitterInterval)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TwitterClose)
        Me.Controls.Add(Me.TwitterTest)
        Me.Controls.Add(Me.Label4)
        Me.Name = "TwitterForm"
        Me.Text = "Twitter Settings"
        CType(Me.TwitterInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TwitterTest As System.Windows.Forms.Button
    Friend WithEvents TwitterClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TwitterInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TwitterPinTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TwitterGetPinButton As System.Windows.Forms.Button
    Friend WithEvents TwitterStatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
