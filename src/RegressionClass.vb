''' <summary>
''' Estimates when a temperature will reach a target by a least-squares fit of time against
''' temperature. RegressionAddsample skips the first sample, then accumulates running sums of OLE
''' Automation dates, temperatures, their squares and their products. Both ComputeRegression
''' overloads turn those sums into the line date = slope × temp + intercept and evaluate it at the
''' target. The Sub writes the result into a text box colored by how soon it falls, while the
''' Function returns the OA date or zero when there is no usable estimate.
''' </summary>
Public Class RegressionClass
    Dim sigmaDate As Double = 0
    Dim sigmaTemp As Double = 0
    Dim sigmaDateSquared As Double = 0
    Dim sigmaTempSquared As Double = 0
    Dim sigmaDateTemp As Double = 0
    Public regressioncount As Double = 0
    Dim lastDate As Double
    Dim IgnoreSamples As Integer = 1 'Camera Output ramps temp to current temp at start, reject the first one or two samples


    Public Sub RegressionAddsample(ByVal xd As Date, ByVal temp As Double)
        If IgnoreSamples <> 0 Then
            IgnoreSamples -= 1
        Else
            temp = Math.Round(temp, 1)
            sigmaTemp += temp
            sigmaTempSquared += temp * temp
            sigmaDateTemp += xd.ToOADate * temp
            sigmaDate += xd.ToOADate
            sigmaDateSquared += xd.ToOADate * xd.ToOADate
            regressioncount += 1
            lastDate = xd.ToOADate
        End If
    End Sub
    Public Sub ComputeRegression(ByVal target As Double, ByRef ETABox As TextBox)
        If regressioncount < 2 Then Exit Sub
        ' These are the centered sums Σ(x−x̄)(t−t̄) and Σ(t−t̄)²; a zero Sumsqtemp means every
        ' sample had the same temperature, so no slope exists.
        Dim Sumdatetemp As Double = sigmaDateTemp - sigmaTemp * sigmaDate / regressioncount
        Dim Sumsqtemp As Double = sigmaTempSquared - sigmaTemp * sigmaTemp / regressioncount
        If Sumsqtemp = 0 Then
            ETABox.ForeColor = Color.Black
            ETABox.Text = ""
            Exit Sub
        End If

        ' Slope is in days per degree; below 0.000001, including negative values, the temperature
        ' is treated as not rising toward the target.
        Dim slope As Double = Sumdatetemp / Sumsqtemp
        If slope < 0.000001 Then
            ETABox.ForeColor = Color.Black
            ETABox.Text = ""
            Exit Sub
        End If
        ' Example: samples at OA dates 0.00 and 0.01 at 100 and 110 degrees give slope 0.001,
        ' intercept (0.01 − 0.001×210)/2 = −0.1, so a target of 150 gives 0.05.
        Dim intercept As Double = (sigmaDate - slope * sigmaTemp) / regressioncount
        Dim xd As Double = slope * target + intercept

        If xd > DateAdd(DateInterval.Day, 2, Now).ToOADate Then
            ETABox.Text = ""
            ETABox.ForeColor = Color.Black
            Exit Sub
        End If
        ' The box turns OrangeRed when the estimate is before the last sample or within 15
        ' minutes, Green within 30 minutes, and Black otherwise.
        If xd < lastDate Or xd < DateAdd(DateInterval.Minute, 15, Now).ToOADate Then
            ETABox.ForeColor = Color.OrangeRed
        ElseIf xd < DateAdd(DateInterval.Minute, 30, Now).ToOADate Then
            ETABox.ForeColor = Color.Green
        Else
            ETABox.ForeColor = Color.Black
        End If
        ETABox.Text = Date.FromOADate(xd)
    End Sub


    Public Function ComputeRegression(ByVal target As Double) As Double
        ' Zero is returned for every case without an estimate, so callers must read zero as no
        ' result.
        If regressioncount < 2 Then Return 0
        Dim sigmaDateTemp2 As Double = sigmaDateTemp - sigmaTemp * sigmaDate / regressioncount
        Dim sigmaTempSquared2 As Double = sigmaTempSquared - sigmaTemp * sigmaTemp / regressioncount
        If sigmaTempSquared2 = 0 Then
            Return 0
        End If
        Dim slope As Double = sigmaDateTemp2 / sigmaTempSquared2
        If slope < 0.000001 Then 'No movement toward target
            Return 0
        End If
        Dim intercept As Double = (sigmaDate - slope * sigmaTemp) / regressioncount
        Dim xd As Double = slope * target + intercept
        'check for date in the past or too far ahead
        If xd < lastDate Or xd > DateAdd(DateInterval.Day, 2, Now).ToOADate Then
            Return 0
        End If
        Return xd
    End Function

End Class
