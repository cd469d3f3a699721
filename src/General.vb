''' <summary>
''' Shared enumerations for alarm kinds, probe roles and lid states.
''' </summary>
Public Enum alarmtype
    none = 0
    food = 1
    fire = 2
End Enum

Public Enum probetype
    alarm
    monitor
End Enum

Public Enum LidState
    StateOpen
    State
    stateAuto
End Enum
