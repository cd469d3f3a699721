''' <summary>
''' Groups a probe, a RegressionClass instance and an UpdateRamp flag as public fields.
''' </summary>
Public Class ramp
    Public UpdateRamp As Boolean = False
    Public Probe As Probe
    Public reg As RegressionClass
End Class
