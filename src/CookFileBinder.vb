''' <summary>
''' Lets a cook file name only this program's own types, the ones a saved cook holds, so that
''' opening a .bbq file from elsewhere makes no other kind of object.
''' </summary>
Public Class CookFileBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim found As Type = GetType(save).Assembly.GetType(typeName)
        If found Is Nothing Then
            Throw New System.Runtime.Serialization.SerializationException("Not a cook file type: " & typeName)
        End If
        Return found
    End Function
End Class
