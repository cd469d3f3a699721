<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TempPanel2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FireTargetText = New System.Windows.Forms.Label()
        Me.FireTempText = New System.Windows.Forms.Label()
        Me.FireBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "target"
        '
        'FireTargetText
        '
        Me.FireTargetText.AutoSize = True
        Me.FireTargetText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FireTargetText.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireTargetText.Location = New System.Drawing.Point(0, 61)
        Me.FireTargetText.Name = "FireTargetText"
        Me.FireTargetText.Size = New System.Drawing.Size(83, 44)
        Me.FireTargetText.TabIndex = 7
        Me.FireTargetText.Text = "000"
        '
        'FireTempText
        '
        Me.FireTempText.AutoSize = True
        Me.FireTempText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FireTempText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FireTempText.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FireTempText.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.FireTempText.Location = New System.Drawing.Point(88, -3)
        Me.FireTempText.Name = "FireTempText"
        Me.FireTempText.Size = New System.Drawing.Size(286, 110)
        Me.FireTempText.TabIndex = 6
        Me.FireTempText.Text = "000.0"
        Me.FireTempText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FireBar1
        '
        Me.FireBar1.BackColor = System.Drawing.Color.White
        Me.FireBar1.ForeColor = System.Drawing.Color.Red
        Me.FireBar1.Location = New System.Drawing.Point(2, 12)
        Me.FireBar1.Maximum = 10
        Me.FireBar1.Name = "FireBar1"
        Me.FireBar1.Size = New System.Drawing.Size(83, 23)
        Me.FireBar1.Step = 1
        Me.FireBar1.TabIndex = 9
        '
        'TempPanel2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 106)
        Me.Controls.Add(Me.FireBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FireTargetText)
        Me.Controls.Add(Me.FireTempText)
        Me.Name = "TempPanel2"
        Me.Text = "Pit 2 Fire Temps"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FireTargetText As System.Windows.Forms.Label
    Friend WithEvents FireTempText As System.Windows.Forms.Label
    Friend WithEvents FireBar1 As System.Windows.Forms.ProgressBar
End Class
