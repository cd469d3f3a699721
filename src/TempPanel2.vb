''' <summary>
''' Handles its own Load event with an empty handler, adding no setup.
''' </summary>
Public Class TempPanel2

    Private Sub TempPanel2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
