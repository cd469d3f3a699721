''' <summary>
''' Serializable record for one probe: its name, current, target, low and high values (each paired
''' with a serial number), probe and alarm types, and a ramp flag; the constructor sets every serial
''' number to an empty string.
''' </summary>
<Serializable()> Public Class Probe
	Public Name As New ProbeNamePair
	Public Current As New ProbePair
	Public Target As New ProbePair
	Public LowSet As New ProbePair
	Public HighSet As New ProbePair
    Public type As probetype
    Public alarmtype As alarmtype
    Public RampTarget As Boolean = False
    Public Sub New()
        Name.name = ""
        Name.SerialNum = ""
        Current.SerialNum = ""
        Target.SerialNum = ""
        LowSet.SerialNum = ""
        HighSet.SerialNum = ""
        RampTarget = False
    End Sub

End Class
