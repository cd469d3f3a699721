<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailParams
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
        Me.SMPTHost = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PortNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UseSSL = New System.Windows.Forms.CheckBox()
        Me.UserName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Password = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SendTo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EmailFrequency = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GraphFrequency = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "SMTP Host"
        '
        'SMPTHost
        '
        Me.SMPTHost.Location = New System.Drawing.Point(150, 12)
        Me.SMPTHost.Name = "SMPTHost"
        Me.SMPTHost.Size = New System.Drawing.Size(200, 20)
        Me.SMPTHost.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Port Number"
        '
        'PortNumber
        '
        Me.PortNumber.Location = New System.Drawing.Point(150, 38)
        Me.PortNumber.Name = "PortNumber"
        Me.PortNumber.Size = New System.Drawing.Size(50, 20)
        Me.PortNumber.TabIndex = 1
        '
        'UseSSL
        '
        Me.UseSSL.Location = New System.Drawing.Point(12, 64)
        Me.UseSSL.Name = "UseSSL"
        Me.UseSSL.Size = New System.Drawing.Size(200, 20)
        Me.UseSSL.TabIndex = 2
        Me.UseSSL.Text = "Use SSL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "User Name"
        '
        'UserName
        '
        Me.UserName.Location = New System.Drawing.Point(150, 90)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(200, 20)
        Me.UserName.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Password"
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(150, 116)
        Me.Password.Name = "Password"
        Me.Password.Size = New System.Drawing.Size(200, 20)
        Me.Password.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "From"
        '
        'From
        '
        Me.From.Location = New System.Drawing.Point(150, 142)
        Me.From.Name = "From"
        Me.From.Size = New System.Drawing.Size(200, 20)
        Me.From.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Send To"
        '
        'SendTo
        '
        Me.SendTo.Location = New System.Drawing.Point(150, 168)
        Me.SendTo.Name = "SendTo"
        Me.SendTo.Size = New System.Drawing.Size(200, 20)
        Me.SendTo.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Email Every (minutes)"
        '
        'EmailFrequency
        '
        Me.EmailFrequency.Location = New System.Drawing.Point(150, 194)
        Me.EmailFrequency.Name = "EmailFrequency"
        Me.EmailFrequency.Size = New System.Drawing.Size(50, 20)
        Me.EmailFrequency.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Graph Every (emails)"
        '
        'GraphFrequency
        '
        Me.GraphFrequency.Location = New System.Drawing.Point(150, 220)
        Me.GraphFrequency.Name = "GraphFrequency"
        Me.GraphFrequency.Size = New System.Drawing.Size(50, 20)
        Me.GraphFrequency.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(150, 250)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Done"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MailParams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 286)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SMPTHost)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PortNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UseSSL)
        Me.Controls.Add(Me.UserName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.SendTo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.EmailFrequency)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GraphFrequency)
        Me.Controls.Add(Me.Label9)
        Me.Name = "MailParams"
        Me.Text = "Mail Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SMPTHost As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PortNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents From As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SendTo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents EmailFrequency As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GraphFrequency As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
