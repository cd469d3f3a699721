''' <summary>
''' A dialog whose only button closes it.
''' </summary>
Public Class EditCaptionForm

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()

    End Sub
End Class
