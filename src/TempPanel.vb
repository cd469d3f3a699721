''' <summary>
''' Picks a display color from how far a reading sits from its target, as a rounded percentage of
''' the target: under 5 gives Gray, under 10 gives Blue below or Orange above, otherwise DarkBlue
''' below or Red above.
''' </summary>
Public Class TempPanel

    Public Shared Function FireColor(ByVal current As Integer, ByVal target As Integer)
        Dim pb As Integer
        If current < target Then                                             'Below target state
            If target <> 0 Then
                ' Target 200 and current 185 give 7.5, which CInt rounds to 8, so the result is
                ' Blue.
                pb = (CInt((target - current) / target * 100))
            Else
                ' A target of 0 means off; a reading below it shows DarkBlue.
                pb = 11
            End If
            If pb < 5 Then
                Return Color.Gray
            ElseIf pb < 10 Then
                Return Color.Blue
            Else
                Return Color.DarkBlue
            End If
        Else
            ' A reading equal to a nonzero target gives pb 0, so it shows Gray.
            If target <> 0 Then
                pb = (CInt((current - target) / target * 100))              'Above target cases
            Else
                pb = 11                                                      'If target is OFF
            End If
            If pb < 5 Then
                Return Color.Gray
            ElseIf pb < 10 Then
                Return Color.Orange
            Else
                Return Color.Red
            End If
        End If
    End Function

End Class
