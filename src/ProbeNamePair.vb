''' <summary>
''' Serializable pair of a probe's name and its serial number.
''' </summary>
<Serializable()> Public Class ProbeNamePair
    Public name As String
    Public SerialNum As String
End Class
