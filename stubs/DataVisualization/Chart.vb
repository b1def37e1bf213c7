' A plain stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization),
' which does not run under Mono: a control that paints its series and saves that picture.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartImageFormat
        Bmp
        Emf
        Gif
        Jpeg
        Png
        Tiff
    End Enum

    Public Class Chart
        Inherits Control

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            DataManipulator = New DataManipulator(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public ReadOnly Property Series As New SeriesCollection()
        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property DataManipulator As DataManipulator

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Dim formats = {ImageFormat.Bmp, ImageFormat.Emf, ImageFormat.Gif, ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Tiff}
            Using picture As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g = Graphics.FromImage(picture)
                    g.Clear(BackColor)
                    Draw(g, New Rectangle(0, 0, picture.Width, picture.Height))
                End Using
                picture.Save(imageFileName, formats(format))
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ' The lowest and highest Y values of all series; False when there are none.
        Friend Function YRange(ByRef low As Double, ByRef high As Double) As Boolean
            Dim values = Series.SelectMany(Function(s) s.Points).SelectMany(Function(p) p.YValues).ToList()
            If values.Count = 0 Then Return False
            low = values.Min()
            high = values.Max()
            Return True
        End Function

        Private Sub Draw(g As Graphics, bounds As Rectangle)
            Dim plot = New Rectangle(bounds.Left + 70, bounds.Top + 30, bounds.Width - 90, bounds.Height - 80)
            ' Only the first chart area is drawn, and with no area nothing is drawn at all; the
            ' library's chart lays out every area in the collection.
            If ChartAreas.Count = 0 OrElse plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim axisX = ChartAreas(0).AxisX, axisY = ChartAreas(0).AxisY
            Dim low, high As Double
            If Not YRange(low, high) Then high = 1
            low = axisY.Minimum
            ' A logarithmic axis whose minimum is zero or below stays linear here, and on a
            ' logarithmic axis any point with a value at or below zero is left out; the library's
            ' chart reports an error when it paints such an axis instead.
            Dim logarithmic = axisY.IsLogarithmic AndAlso low > 0
            If logarithmic Then low = Math.Log10(low) : high = Math.Log10(Math.Max(high, 10 ^ low))
            If high <= low Then high = low + 1
            Dim count = Math.Max(1, Series.Select(Function(s) s.Points.Count).DefaultIfEmpty(0).Max())
            Dim toX = Function(i As Integer) CSng(plot.Left + (i + 0.5) * plot.Width / count)
            Dim toY = Function(v As Double) CSng(plot.Bottom - ((If(logarithmic, Math.Log10(v), v) - low) / (high - low)) * plot.Height)
            Dim font = Me.Font

            g.SmoothingMode = SmoothingMode.AntiAlias
            g.SetClip(plot)
            For Each s In Series
                Dim shown = Enumerable.Range(0, s.Points.Count).Where(Function(i) Not logarithmic OrElse s.Points(i).YValues.All(Function(v) v > 0)).ToList()
                If s.ChartType = SeriesChartType.SplineRange Then
                    Dim band = shown.Select(Function(i) New PointF(toX(i), toY(s.Points(i).YValues(0)))).Concat(
                        shown.AsEnumerable().Reverse().Select(Function(i) New PointF(toX(i), toY(s.Points(i).YValues.Last())))).ToArray()
                    If band.Length >= 4 Then
                        Using brush As Brush = If(s.BackHatchStyle = ChartHatchStyle.Percent50, New HatchBrush(HatchStyle.Percent50, s.Color, Color.Transparent), New SolidBrush(s.Color))
                            g.FillPolygon(brush, band)
                        End Using
                    End If
                Else
                    Dim line = shown.Select(Function(i) New PointF(toX(i), toY(s.Points(i).YValues(0)))).ToArray()
                    Using pen As New Pen(s.Color, s.BorderWidth)
                        If line.Length >= 2 AndAlso s.ChartType = SeriesChartType.Spline Then g.DrawCurve(pen, line)
                        If line.Length >= 2 AndAlso s.ChartType = SeriesChartType.Line Then g.DrawLines(pen, line)
                    End Using
                    If s.MarkerStyle = MarkerStyle.Diamond Then
                        Using brush As New SolidBrush(If(s.MarkerColor.IsEmpty, s.Color, s.MarkerColor))
                            For Each p In line
                                g.FillPolygon(brush, {New PointF(p.X, p.Y - 5), New PointF(p.X + 5, p.Y), New PointF(p.X, p.Y + 5), New PointF(p.X - 5, p.Y)})
                            Next
                        End Using
                    End If
                End If
            Next
            g.ResetClip()

            Using text As New SolidBrush(ForeColor)
                g.DrawRectangle(Pens.Black, plot)
                For k = 0 To 4
                    Dim v = low + (high - low) * k / 4
                    Dim y = CSng(plot.Bottom - plot.Height * k / 4)
                    g.DrawLine(Pens.Black, plot.Left - 4, y, plot.Left, y)
                    Dim label = If(logarithmic, 10 ^ v, v).ToString("G4")
                    g.DrawString(label, font, text, plot.Left - 6 - g.MeasureString(label, font).Width, y - font.Height / 2.0F)
                Next
                Dim every = Math.Max(1, CInt(Math.Ceiling(count * 40.0 / plot.Width)))
                For i = 0 To count - 1 Step every
                    Dim position = i
                    Dim label = Series.Where(Function(s) position < s.Points.Count).Select(Function(s) s.Points(position).AxisLabel).FirstOrDefault(Function(l) l <> "")
                    If label IsNot Nothing Then g.DrawString(label, font, text, toX(i) - g.MeasureString(label, font).Width / 2, plot.Bottom + 4)
                Next
                g.DrawString(axisX.Title, font, text, plot.Left + (plot.Width - g.MeasureString(axisX.Title, font).Width) / 2, plot.Bottom + 8 + font.Height)
                g.TranslateTransform(bounds.Left + 4, plot.Top + (plot.Height + g.MeasureString(axisY.Title, font).Width) / 2)
                g.RotateTransform(-90)
                g.DrawString(axisY.Title, font, text, 0, 0)
                g.ResetTransform()

                Dim x = CSng(plot.Left)
                For Each s In Series
                    Using brush As New SolidBrush(s.Color)
                        g.FillRectangle(brush, x, bounds.Top + 10, 12, 10)
                    End Using
                    g.DrawString(s.Name, font, text, x + 16, bounds.Top + 8)
                    x += 28 + g.MeasureString(s.Name, font).Width
                Next
            End Using
        End Sub
    End Class

End Namespace
