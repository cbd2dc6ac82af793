' Stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization.Charting),
' which Mono does not implement: only the parts the results window uses, drawn by Chart.OnPaint.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
        Area
    End Enum

    Public Enum ChartDashStyle
        Solid
    End Enum

    Public Class ChartArea
        Public Property Name As String
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
    End Class

    ''' <summary>
    ''' Minimum and Maximum follow the data while they are NaN; an Interval of 0 or NaN picks a
    ''' round step of about a tenth of the range.
    ''' </summary>
    Public Class Axis
        Public Property Title As String = ""
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double = Double.NaN
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
    End Class

    ''' <summary>
    ''' An Interval of 0 or NaN takes the axis's interval.
    ''' </summary>
    Public Class Grid
        Public Property Interval As Double = Double.NaN
        Public Property Enabled As Boolean = True
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Color As Color = Color.Empty
        Public Property ChartArea As String
        Public Property Legend As String
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Friend X As Double() = {}
        Friend Y As Double() = {}

        ''' <summary>
        ''' Pairs the values in order; extra values in the longer list are left out.
        ''' </summary>
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Dim xs = xValues.Cast(Of Object).Select(Function(v) Convert.ToDouble(v)).ToArray()
            Dim ys = yValues.Cast(Of Object).Select(Function(v) Convert.ToDouble(v)).ToArray()
            Dim count As Integer = Math.Min(xs.Length, ys.Length)
            X = xs.Take(count).ToArray()
            Y = ys.Take(count).ToArray()
        End Sub
    End Class

End Namespace
