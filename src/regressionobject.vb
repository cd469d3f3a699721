''' <summary>
''' Least-squares polynomial fit of y on x. Degree sets the order of the polynomial, XYAdd adds a
''' point, and RegVal gives the fitted y at x (0 until there are more points than the degree).
''' </summary>
Public Class regressionobject
    Private order As Integer = 1
    Private xs As New List(Of Double)
    Private ys As New List(Of Double)

    Public Sub Degree(ByVal n As Integer)
        order = n
    End Sub

    Public Sub XYAdd(ByVal x As Double, ByVal y As Double)
        xs.Add(x)
        ys.Add(y)
    End Sub

    Public ReadOnly Property XYCount() As Integer
        Get
            Return xs.Count
        End Get
    End Property

    Public Function RegVal(ByVal x As Double) As Double
        If xs.Count <= order Then Return 0
        ' Normal equations sum(x^(r+c)) * a(c) = sum(y * x^r), with x taken from the mean of the
        ' points so that large values such as dates keep their precision.
        Dim mean As Double = xs.Average()
        Dim n As Integer = order + 1
        Dim m(n - 1, n) As Double
        For i As Integer = 0 To xs.Count - 1
            Dim d As Double = xs(i) - mean
            For r As Integer = 0 To order
                For c As Integer = 0 To order
                    m(r, c) += d ^ (r + c)
                Next
                m(r, n) += ys(i) * d ^ r
            Next
        Next
        ' Gaussian elimination with partial pivoting.
        For col As Integer = 0 To order
            Dim pivot As Integer = col
            For r As Integer = col + 1 To order
                If Math.Abs(m(r, col)) > Math.Abs(m(pivot, col)) Then pivot = r
            Next
            If m(pivot, col) = 0 Then Return 0
            For c As Integer = 0 To n
                Dim t As Double = m(col, c) : m(col, c) = m(pivot, c) : m(pivot, c) = t
            Next
            For r As Integer = 0 To order
                If r <> col Then
                    Dim f As Double = m(r, col) / m(col, col)
                    For c As Integer = col To n
                        m(r, c) -= f * m(col, c)
                    Next
                End If
            Next
        Next
        Dim result As Double = 0
        For r As Integer = 0 To order
            result += m(r, n) / m(r, r) * (x - mean) ^ r
        Next
        Return result
    End Function
End Class
