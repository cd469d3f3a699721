<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CaptionEditForm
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
        Me.CaptionText = New System.Windows.Forms.RichTextBox()
        Me.CaptionAdd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CaptionText
        '
        Me.CaptionText.Location = New System.Drawing.Point(13, 13)
        Me.CaptionText.Name = "CaptionText"
        Me.CaptionText.Size = New System.Drawing.Size(127, 91)
        Me.CaptionText.TabIndex = 0
        Me.CaptionText.Text = ""
        '
        'CaptionAdd
        '
        Me.CaptionAdd.Location = New System.Drawing.Point(172, 45)
        Me.CaptionAdd.Name = "CaptionAdd"
        Me.CaptionAdd.Size = New System.Drawing.Size(75, 23)
        Me.CaptionAdd.TabIndex = 1
        Me.CaptionAdd.Text = "Add Now"
        Me.CaptionAdd.UseVisualStyleBackColor = True
        '
        'CaptionEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(259, 133)
        Me.Controls.Add(Me.CaptionAdd)
        Me.Controls.Add(Me.CaptionText)
        Me.Name = "CaptionEditForm"
        Me.Text = "StokerLog: Add Note"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CaptionText As System.Windows.Forms.RichTextBox
    Friend WithEvents CaptionAdd As System.Windows.Forms.Button
End Class
