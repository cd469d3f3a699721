''' <summary>
''' Serializable settings holder for the stoker address, logging interval, file names, blower and
''' control probe assignments, and timed cook values. New Probe(16) gives 17 slots, indices 0 to 16,
''' each Nothing until assigned.
''' </summary>
<Serializable()> _
Public Class save
    Public StokerURL As String = ""
    Public IntervalTime As Integer = 0
    Public LogFile As String
    Public CurrentFile As String = "Smoker.bbq"
    Public BlowerPair As New ProbeNamePair
    Public BlowerPair2 As New ProbeNamePair
    Public ControlProbe As New Probe
    Public ControlProbe2 As New Probe
    Public Probe() As Probe = New Probe(16) {}
    Public ProbeCount As Integer  'number of probes on this stoker
    Public TimedAlarm() As Integer = New Integer(4) {}
    Public TimedCookMinutes() As Integer = New Integer(4) {}
    Public TimedCookTemp() As Integer = New Integer(4) {}
End Class
