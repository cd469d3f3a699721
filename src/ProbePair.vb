''' <summary>
''' Serializable pair of a single-precision probe value and its serial number.
''' </summary>
<Serializable()> Public Class ProbePair
    Public value As Single
    Public SerialNum As String
End Class
