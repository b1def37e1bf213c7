' A plain stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization),
' which does not run under Mono: the forecasting formula that AMn calls.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum FinancialFormula
        Forecasting
    End Enum

    Public Class DataManipulator
        Private ReadOnly _chart As Chart

        Friend Sub New(chart As Chart)
            _chart = chart
        End Sub

        ' Parameters: regression type (the polynomial degree), period, approximation error and
        ' forecasting error. Input "Series:Y"; outputs "Forecast:Y,Bounds:Y,Bounds:Y2" get the fit,
        ' the upper bound and the lower bound.
        Public Sub FinancialFormula(formulaName As FinancialFormula, parameters As String, inputSeries As String, outputSeries As String)
            Dim args = parameters.Split(","c)
            ' Only a number is read as the regression type here, so a degree such as 2 works, but
            ' the names Linear, Exponential, Logarithmic and Power that the library's Forecasting
            ' formula accepts fail to convert.
            Dim degree = CInt(args(0))
            Dim period = CInt(args(1))
            Dim approximationError = CBool(args(2))
            Dim forecastingError = CBool(args(3))
            Dim input = _chart.Series(inputSeries.Split(":"c)(0))
            Dim outputs = outputSeries.Split(","c).Select(Function(o) o.Split(":"c)).ToArray()
            For Each o In outputs
                _chart.Series(o(0)).Points.Clear()
            Next

            Dim n = input.Points.Count
            If n >= degree + 1 Then
                Dim coefficients = Fit(input.Points.Select(Function(p) p.YValues(0)).ToArray(), degree)
                Dim squares As Double = 0
                For i = 0 To n - 1
                    squares += (input.Points(i).YValues(0) - Evaluate(coefficients, i)) ^ 2
                Next
                Dim standardError = If(n > degree + 1, Math.Sqrt(squares / (n - degree - 1)), 0)

                For i = 0 To n + period - 1
                    Dim value = Evaluate(coefficients, i)
                    Dim spread = If(If(i < n, approximationError, forecastingError), standardError, 0)
                    Dim values = {value, value + spread, value - spread}
                    Dim label = If(i < n, input.Points(i).AxisLabel, "")
                    Dim points As New Dictionary(Of String, DataPoint)
                    For k = 0 To outputs.Length - 1
                        Dim name = outputs(k)(0)
                        Dim field = If(outputs(k)(1) = "Y", 0, CInt(outputs(k)(1).Substring(1)) - 1)
                        If Not points.ContainsKey(name) Then
                            points(name) = New DataPoint(label)
                            _chart.Series(name).Points.Add(points(name))
                        End If
                        Dim y = points(name).YValues
                        If y.Length <= field Then ReDim Preserve y(field)
                        y(field) = values(k)
                        points(name).YValues = y
                    Next
                Next
            End If
            _chart.Invalidate()
        End Sub

        ' Least-squares polynomial of the given degree through the values against their position.
        Private Shared Function Fit(values As Double(), degree As Integer) As Double()
            Dim size = degree + 1
            Dim a(size - 1, size) As Double
            For i = 0 To values.Length - 1
                For r = 0 To degree
                    For c = 0 To degree
                        a(r, c) += CDbl(i) ^ (r + c)
                    Next
                    a(r, size) += values(i) * CDbl(i) ^ r
                Next
            Next
            For c = 0 To degree
                Dim pivot = c
                For r = c + 1 To degree
                    If Math.Abs(a(r, c)) > Math.Abs(a(pivot, c)) Then pivot = r
                Next
                For k = 0 To size
                    Dim t = a(c, k) : a(c, k) = a(pivot, k) : a(pivot, k) = t
                Next
                For r = 0 To degree
                    If r <> c AndAlso a(c, c) <> 0 Then
                        Dim f = a(r, c) / a(c, c)
                        For k = c To size
                            a(r, k) -= f * a(c, k)
                        Next
                    End If
                Next
            Next
            Dim result(degree) As Double
            For r = 0 To degree
                result(r) = If(a(r, r) = 0, 0, a(r, size) / a(r, r))
            Next
            Return result
        End Function

        Private Shared Function Evaluate(coefficients As Double(), x As Integer) As Double
            Dim sum As Double = 0
            For k = 0 To coefficients.Length - 1
                sum += coefficients(k) * CDbl(x) ^ k
            Next
            Return sum
        End Function
    End Class

End Namespace
