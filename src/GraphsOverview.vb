' Shows the results of a set of mortgage simulation scenarios in three charts, a table and a row
' of summary blocks. Before the form loads, the caller must assign Results, and also R360 when
' Results isn't empty. Load fills the combo boxes and draws everything. GiveSummary draws one mean
' line per scenario on ChartResults and fills the table. PlotScenario draws a mean line over a
' min–max band for the selected scenario on ChartScenario. PlotRente draws every rate path in R360
' on ChartShortTerm. RefreshSummaryFlow rebuilds one block per period of the selected scenario's
' first simulation, and the combo handlers redraw only the part they affect.
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting

Public Class GraphsOverview

    ''' <summary>
    ''' The combo indexes map to this enum as 0 HypotheekWaarde, 1 Maandbedrag, 2 RentePerMaand and
    ''' 3 AflossingPerMaand. That is not the declaration order, so the mapping is kept in each
    ''' Select Case rather than by casting the index.
    ''' </summary>
    Private Enum SummaryType
        HypotheekWaarde
        RentePerMaand
        AflossingPerMaand
        Maandbedrag

    End Enum
    ''' <summary>
    ''' Height in pixels given to each block that AddBlock creates.
    ''' </summary>
    Private Const blockHeight As Integer = 65

    ''' <summary>
    ''' One entry per scenario, and its index matches the ComboScenario item index because Load adds
    ''' the items in list order. Load reads Count right away, so this must be assigned before the
    ''' form is shown.
    ''' </summary>
    Property Results As List(Of HypotheekSimulatie)
    ''' <summary>
    ''' Each array is one rate path with one value per month. PlotRente uses the first path's length
    ''' for the x values and the x axis.
    ''' </summary>
    Property R360 As List(Of Double())
    Property R1 As List(Of Double())
    Property Tau As List(Of Double())
    Private Sub DataGridViewSamenvatting_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewSamenvatting.CellContentClick

    End Sub

    ''' <summary>
    ''' Setting SelectedIndex on the combo boxes raises their SelectedIndexChanged handlers during
    ''' Load. When ComboScenarioType is set, ComboScenario is still empty, so its SelectedIndex is
    ''' -1; PlotScenario treats that as 0, or returns at once when Results is empty.
    ''' </summary>
    Private Sub GraphsOverview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboGraphType.Text = ComboGraphType.Items(0)
        ComboGraphType.SelectedIndex = 0
        ComboGraphType.DropDownStyle = ComboBoxStyle.DropDownList
        ComboScenarioType.Text = ComboGraphType.Items(0)
        ComboScenarioType.SelectedIndex = 0
        ComboScenarioType.DropDownStyle = ComboBoxStyle.DropDownList

        If Results.Count > 0 Then

            ' Labels count from 1 while list indexes count from 0, so "Scenario 1" is Results(0).
            Dim i As Integer = 1

            With Me.ComboScenario
                For Each sim In Results
                    .Items.Add("Scenario " + i.ToString)
                    i += 1
                Next
                .DropDownStyle = ComboBoxStyle.DropDownList
                ' Setting this index raises ComboScenario_SelectedIndexChanged. That handler plots
                ' the scenario and fills the summary blocks before the explicit calls below draw
                ' the charts again.
                .SelectedIndex = 0
                .Text = .Items(0)
            End With

            Select Case ComboGraphType.SelectedIndex
                Case 0
                    GiveSummary(SummaryType.HypotheekWaarde)
                Case 1
                    GiveSummary(SummaryType.Maandbedrag)
                Case 2
                    GiveSummary(SummaryType.RentePerMaand)
                Case 3
                    GiveSummary(SummaryType.AflossingPerMaand)
            End Select


            Select Case ComboScenarioType.SelectedIndex
                Case 0
                    PlotScenario(SummaryType.HypotheekWaarde, ComboScenario.SelectedIndex)
                Case 1
                    PlotScenario(SummaryType.Maandbedrag, ComboScenario.SelectedIndex)
                Case 2
                    PlotScenario(SummaryType.RentePerMaand, ComboScenario.SelectedIndex)
                Case 3
                    PlotScenario(SummaryType.AflossingPerMaand, ComboScenario.SelectedIndex)
            End Select

            ' PlotRente reads R360(0), so R360 needs at least one path whenever Results has
            ' entries.
            PlotRente()

        End If

        ' With wrapping off, all summary blocks stay on a single row instead of flowing onto new
        ' lines.
        SummaryFlowLayout.WrapContents = False
        If Results.Count > 0 Then RefreshSummaryFlow(0)

    End Sub

    ''' <summary>
    ''' Returns a new array of the same bounds with each value times 100, so a rate of 0.025 becomes
    ''' 2.5. The input array is not changed.
    ''' </summary>
    Private Function ResizeToPercentage(arr As Double()) As Double()
        Dim newarr As Double() = {}
        ReDim newarr(UBound(arr))
        For i As Integer = LBound(arr) To UBound(arr)
            newarr(i) = arr(i) * 100
        Next

        Return newarr
    End Function

    ''' <summary>
    ''' Every path in R360 becomes a light gray line in percent, plotted against month indexes 0 to
    ''' n-1. The y axis is the running minimum and maximum over all paths, starting from 0.
    ''' </summary>
    Private Sub PlotRente()

        With Me.ChartShortTerm
            .Titles.Clear()
            .Series.Clear()
            .Titles.Add("Gesimuleerde rente voor 30 jaar rentevast") '^and there's your title of chart

            Dim rente360 = R360(0)

            Dim i As Integer = 1

            ' The x values 0 to Count-1 of the first path are shared by every series. DataBindXY
            ' pairs them with each path by position.
            Dim periode As Integer() = {}

            ReDim periode(rente360.Count - 1)
            For j As Integer = LBound(rente360) To UBound(rente360)
                periode(j) = j
            Next

            ' Both bounds start at 0, so the axis always includes zero.
            Dim lbound_y_axis As Double = 0.0
            Dim ubound_y_axis As Double = 0.0

            ' This reuses the existing variable rente360 as the loop variable, so after the loop
            ' it holds the last path in R360. The AxisX.Maximum below is taken from that last
            ' path's Count.
            For Each rente360 In R360
                Dim r = ResizeToPercentage(rente360)

                Dim Series1 As New Series With {
                    .Name = "Simulatie" + i.ToString,
                    .ChartType = SeriesChartType.Line,
                    .BorderWidth = 2,
                    .BorderDashStyle = ChartDashStyle.Solid
                }

                Series1.Color = Color.LightGray

                Series1.Points.DataBindXY(periode, r)
                .Series.Add(Series1)

                .Legends.Clear()

                ' For example, paths spanning 1.2–4.8 and 0.5–3.9 give a y axis from 0 to 4.8.
                ' Only a negative rate such as -0.3 pulls the minimum below 0.
                If r.Min < lbound_y_axis Then
                    lbound_y_axis = r.Min
                End If


                If r.Max > ubound_y_axis Then
                    ubound_y_axis = r.Max
                End If

                i += 1
            Next

            If lbound_y_axis > 0 Then
                lbound_y_axis = 0
            End If

            Dim gridxMinor As Grid = New Grid()
            Dim gridxMajor As Grid = New Grid()

            ' A minor x grid line every 12 months marks whole years. The major grids are fresh
            ' Grid objects left at their defaults.
            gridxMinor.Interval = 12
            gridxMinor.Enabled = True

            Dim gridyMinor As Grid = New Grid()
            Dim gridyMajor As Grid = New Grid()

            ' The y values are in percent: a major line every 10, a minor line every 2, and axis
            ' labels every 2.
            gridyMajor.Interval = 10
            gridyMajor.Enabled = True
            gridyMinor.Interval = 2
            gridyMinor.Enabled = True

            With .ChartAreas(0)
                .AxisX.Title = "Periode (maand)"
                .AxisX.MinorGrid = gridxMinor
                .AxisX.MajorGrid = gridxMajor

                .AxisY.Title = "Rente (-)"
                .AxisX.Minimum = 0
                .AxisX.Maximum = rente360.Count

                .AxisY.Minimum = lbound_y_axis
                .AxisY.Maximum = ubound_y_axis
                .AxisY.MinorGrid = gridyMinor
                .AxisY.MajorGrid = gridyMajor
                .AxisY.Interval = 2

            End With

        End With


    End Sub
    ''' <summary>
    ''' The band is made by drawing the Max series as a light gray area and then the Min series as a
    ''' white area on top of it. Only the space between minimum and maximum stays gray, with the
    ''' black mean line drawn over it.
    ''' </summary>
    Private Sub PlotScenario(sumtype As SummaryType, index As Integer)

        ' An index of -1, as from a combo with no selection, is read as the first scenario.
        If index < 0 Then index = 0
        If Results.Count = 0 Then Exit Sub

        Dim simulatie As HypotheekSimulatie = Results(index)

        ' These start at zero on every call, so the axes cover only this scenario, and the y axis
        ' always includes 0.
        Dim maxperiod As Integer = 0
        Dim ubound_y_axis As Double = 0
        Dim maxhypotheekwaarde As Double = 0
        Dim lbound_y_axis As Double = 0
        Dim minhypotheekwaarde As Double = 0

        Dim bedragenpermaand As Double()

        With Me.ChartScenario
            .Titles.Clear()
            .Series.Clear()

            .BorderlineWidth = 1
            .BorderlineColor = Color.Black

            If sumtype = SummaryType.HypotheekWaarde Then
                .Titles.Add("Resterende hypotheekwaarde")
            ElseIf sumtype = SummaryType.Maandbedrag Then
                .Titles.Add("Maandbedrag")
            ElseIf sumtype = SummaryType.RentePerMaand Then
                .Titles.Add("Rente per maand")
            ElseIf sumtype = SummaryType.AflossingPerMaand Then
                .Titles.Add("Aflossing per maand")
            End If

            Dim Series1 As New Series With {
                .Name = "Gemiddeld",
                .ChartType = DataVisualization.Charting.SeriesChartType.Line,
                .BorderWidth = 1,
                .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid,
                .Color = Color.Black
            }

            Dim Series2 As New Series With {
                .Name = "Minimaal",
                .ChartType = DataVisualization.Charting.SeriesChartType.Area,
                .BorderWidth = 0,
                .Color = Color.White
            }

            Dim Series3 As New Series With {
                .Name = "Maximaal",
                .ChartType = DataVisualization.Charting.SeriesChartType.Area,
                .BorderWidth = 0,
                .Color = Color.LightGray
            }

            If sumtype = SummaryType.HypotheekWaarde Then

                Series1.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MeanHypotheekWaarde)
                Series2.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MinHypotheekWaarde)
                Series3.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MaxHypotheekWaarde)

                maxhypotheekwaarde = simulatie.MaxHypotheekWaarde.Max

                minhypotheekwaarde = simulatie.MinHypotheekWaarde.Max

            ElseIf sumtype = SummaryType.Maandbedrag Then

                bedragenpermaand = simulatie.MeanBedragPerMaand

                Series1.Points.DataBindXY(simulatie.PeriodenMaanden, bedragenpermaand)
                Series2.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MinBedragPerMaand)
                Series3.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MaxBedragPerMaand)

                'incase second loading, compare current maxima against existing maxima for graph
                maxhypotheekwaarde = simulatie.MaxBedragPerMaand.Max

                minhypotheekwaarde = simulatie.MinBedragPerMaand.Min

            ElseIf sumtype = SummaryType.RentePerMaand Then

                Series1.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MeanRentePerMaand)
                Series2.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MinRentePerMaand)
                Series3.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MaxRentePerMaand)

                maxhypotheekwaarde = simulatie.MaxRentePerMaand.Max

                minhypotheekwaarde = simulatie.MinRentePerMaand.Min

            ElseIf sumtype = SummaryType.AflossingPerMaand Then

                Series1.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MeanAflossingPerMaand)
                Series2.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MinAflossingPerMaand)
                Series3.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MaxAflossingPerMaand)

                maxhypotheekwaarde = simulatie.MaxAflossingPerMaand.Max

                minhypotheekwaarde = simulatie.MinAflossingPerMaand.Min

            End If

            ' The add order sets the drawing order. Drawing the white Min area after the gray Max
            ' area masks everything below the minimum, and adding the mean line last keeps it
            ' visible on top.
            .Series.Add(Series3)
            .Series.Add(Series2)
            .Series.Add(Series1)

            .Legends.Clear()


            ' The x range always comes from the length of MeanHypotheekWaarde, whichever series
            ' type is shown. For example, 361 values give an axis from 0 to 360.
            If simulatie.MeanHypotheekWaarde.Count - 1 > maxperiod Then
                'incase second loading, compare current maxima against existing maxima for graph
                maxperiod = simulatie.MeanHypotheekWaarde.Count - 1
            End If

            If maxhypotheekwaarde > ubound_y_axis Then
                ubound_y_axis = maxhypotheekwaarde
            End If

            If minhypotheekwaarde < lbound_y_axis Then
                lbound_y_axis = minhypotheekwaarde
            End If

            If lbound_y_axis > 0 Then
                lbound_y_axis = 0
            End If

            Dim gridxMinor As Grid = New Grid()
            Dim gridxMajor As Grid = New Grid()

            gridxMinor.Interval = 12
            ' Grid lines on this chart are switched off. The intervals are still set, but no lines
            ' are drawn.
            gridxMinor.Enabled = False
            gridxMajor.Enabled = False

            Dim gridyMinor As Grid = New Grid()
            Dim gridyMajor As Grid = New Grid()

            ' sb is the largest power of ten not above the y maximum. For example, 245000 gives
            ' Log10 ≈ 5.39, which floors to 5, so sb is 100000 and the label interval sb/5 is
            ' 20000.
            Dim sb As Double = Math.Pow(10, Math.Floor(Math.Log10(ubound_y_axis)))

            gridyMajor.Interval = sb
            gridyMinor.Interval = sb / 5
            gridyMinor.Enabled = False
            gridyMajor.Enabled = False


            With .ChartAreas(0)
                .AxisX.Title = "Periode (maand)"
                .AxisX.MinorGrid = gridxMinor
                .AxisX.MajorGrid = gridxMajor

                .AxisY.Title = "Bedrag (EUR)"
                .AxisX.Minimum = 0
                .AxisX.Maximum = maxperiod

                .AxisY.Minimum = lbound_y_axis
                .AxisY.Maximum = ubound_y_axis
                .AxisY.MinorGrid = gridyMinor
                .AxisY.MajorGrid = gridyMajor
                .AxisY.Interval = sb / 5

            End With

        End With

        Dim hyp_obj As HypotheekObject

        hyp_obj = Results(index).Simulations(0)


        For Each period As HypotheekPeriode In hyp_obj.Periodes
        Next


    End Sub

    ''' <summary>
    ''' The y range is the lowest minimum and the highest maximum across all scenarios, and the x
    ''' range is the longest scenario. The table is then rebuilt from scratch with one row per
    ''' scenario.
    ''' </summary>
    Private Sub GiveSummary(sumtype As SummaryType)
        Dim maxperiod As Integer = 0
        Dim ubound_y_axis As Double = 0
        Dim maxhypotheekwaarde As Double = 0
        Dim lbound_y_axis As Double = 0
        Dim minhypotheekwaarde As Double = 0
        Dim simulatie As HypotheekSimulatie

        Dim bedragenpermaand As Double()

        Dim i As Integer = 1

        With Me.ChartResults

            .Titles.Clear()
            .Series.Clear()

            If sumtype = SummaryType.HypotheekWaarde Then
                .Titles.Add("Resterende hypotheekwaarde")
            ElseIf sumtype = SummaryType.Maandbedrag Then
                .Titles.Add("Maandbedrag")
            ElseIf sumtype = SummaryType.RentePerMaand Then
                .Titles.Add("Rente per maand")
            ElseIf sumtype = SummaryType.AflossingPerMaand Then
                .Titles.Add("Aflossing per maand")
            End If

            i = 1

            ' Each pass binds one scenario's mean series and then widens the running extremes. For
            ' example, per-scenario maxima of 1200 and 1500 leave ubound_y_axis at 1500.
            For Each simulatie In Results
                Dim Series1 As New Series With {
                    .Name = "Scenario " & i,
                    .ChartType = DataVisualization.Charting.SeriesChartType.Line,
                    .BorderWidth = 2,
                    .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                }

                If sumtype = SummaryType.HypotheekWaarde Then
                    Series1.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MeanHypotheekWaarde)

                    'Note: from experience max hypotheekwaarde equals start of loan
                    maxhypotheekwaarde = simulatie.MaxHypotheekWaarde.Max

                    'Note: from experience lowest minimum equals end of loan
                    minhypotheekwaarde = simulatie.MinHypotheekWaarde.Max

                ElseIf sumtype = SummaryType.Maandbedrag Then

                    bedragenpermaand = simulatie.MeanBedragPerMaand

                    Series1.Points.DataBindXY(simulatie.PeriodenMaanden, bedragenpermaand)

                    'incase second loading, compare known current max against existing maxima for graph
                    maxhypotheekwaarde = simulatie.MaxBedragPerMaand.Max

                    'incase second loading, compare current minimum against existing minima for graph
                    minhypotheekwaarde = simulatie.MinBedragPerMaand.Min

                ElseIf sumtype = SummaryType.RentePerMaand Then
                    Series1.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MeanRentePerMaand)

                    ' in case of pay off by ending, the maximum and minimum are equal at approximately equal to 100 (%)
                    maxhypotheekwaarde = simulatie.MaxRentePerMaand.Max

                    'incase second loading, compare current minimum against known existing minimum for graph
                    minhypotheekwaarde = simulatie.MinRentePerMaand.Min

                ElseIf sumtype = SummaryType.AflossingPerMaand Then

                    'in case of pay off by ending, the maximum = 0, the minimum approaches hypotheek waarde
                    Series1.Points.DataBindXY(simulatie.PeriodenMaanden, simulatie.MeanAflossingPerMaand)

                    'incase second loading, compare known current max against existing maxima for graph
                    maxhypotheekwaarde = simulatie.MaxAflossingPerMaand.Max

                    'incase second loading, compare current minimum against existing minima for graph
                    minhypotheekwaarde = simulatie.MinAflossingPerMaand.Min

                End If

                ' Each series needs a unique Name within the chart, which the 1-based counter
                ' provides.
                .Series.Add(Series1)
                Series1 = Nothing
                i += 1

                ' The x axis ends at the longest scenario's month count minus one, so shorter
                ' scenarios end partway along it.
                If simulatie.MeanHypotheekWaarde.Count - 1 > maxperiod Then
                    'incase second loading, compare current maxima against existing maxima for graph
                    maxperiod = simulatie.MeanHypotheekWaarde.Count - 1
                End If

                If maxhypotheekwaarde > ubound_y_axis Then
                    ubound_y_axis = maxhypotheekwaarde
                End If

                If minhypotheekwaarde < lbound_y_axis Then
                    lbound_y_axis = minhypotheekwaarde
                End If
            Next

            If lbound_y_axis > 0 Then
                lbound_y_axis = 0
            End If

            Dim gridxMinor As Grid = New Grid()
            Dim gridxMajor As Grid = New Grid()

            gridxMinor.Interval = 12
            gridxMinor.Enabled = True

            Dim gridyMinor As Grid = New Grid()
            Dim gridyMajor As Grid = New Grid()

            ' Same power-of-ten step as in PlotScenario. Here both y grids are shown, major lines
            ' every sb and minor lines every sb/5.
            Dim sb As Double = Math.Pow(10, Math.Floor(Math.Log10(ubound_y_axis)))


            gridyMajor.Interval = sb
            gridyMinor.Interval = sb / 5
            gridyMinor.Enabled = True
            gridyMajor.Enabled = True

            With .ChartAreas(0)
                .AxisX.Title = "Periode (maand)"
                .AxisX.MinorGrid = gridxMinor
                .AxisX.MajorGrid = gridxMajor

                .AxisY.Title = "Bedrag (EUR)"
                .AxisX.Minimum = 0
                .AxisX.Maximum = maxperiod

                .AxisY.Minimum = lbound_y_axis
                .AxisY.Maximum = ubound_y_axis
                .AxisY.MinorGrid = gridyMinor
                .AxisY.MajorGrid = gridyMajor
                .AxisY.Interval = sb / 5

            End With

        End With

        'Display details in datagridview
        With Me.DataGridViewSamenvatting

            ' Clearing first lets each call replace the table instead of appending to it.
            .Rows.Clear()
            Dim bedragen As Double()

            i = 1

            For Each simulatie In Results

                bedragen = simulatie.MeanBedragPerMaand

                bedragen = bedragen.Skip(1).ToArray

                ' Adds six values, which must match the grid's column order. They are the label,
                ' the months count, the lowest mean payment with its min-series range, the highest
                ' mean payment with its max-series range, total interest (mean, then summed min
                ' and max series), and total interest plus StartSom. Skip(1) drops the first month
                ' before the minimum is taken, while the .Max calls include it.
                .Rows.Add("Scenario " & i.ToString,
                          simulatie.MeanHypotheekWaarde.Count - 1,
                          MakeCurrencyFormat(simulatie.MeanBedragPerMaand.Skip(1).ToArray.Min) + " (" + MakeCurrencyFormat(simulatie.MinBedragPerMaand.Skip(1).ToArray.Min) + "," + MakeCurrencyFormat(simulatie.MinBedragPerMaand.Max) + ")",
                          MakeCurrencyFormat(simulatie.MeanBedragPerMaand.Skip(1).ToArray.Max) + " (" + MakeCurrencyFormat(simulatie.MaxBedragPerMaand.Skip(1).ToArray.Min) + "," + MakeCurrencyFormat(simulatie.MaxBedragPerMaand.Max) + ")",
                          MakeCurrencyFormat(simulatie.MeanTotaalRente) + " (" + MakeCurrencyFormat(simulatie.MinRentePerMaand.Sum) + "," + MakeCurrencyFormat(simulatie.MaxRentePerMaand.Sum) + ")",
                          MakeCurrencyFormat(simulatie.MeanTotaalRente + simulatie.StartSom) + " (" + MakeCurrencyFormat(simulatie.MinRentePerMaand.Sum + simulatie.StartSom) + "," + MakeCurrencyFormat(simulatie.MaxRentePerMaand.Sum + simulatie.StartSom) + ")"
                         )

                i += 1

            Next
        End With

    End Sub

    ''' <summary>
    ''' Converts each month value to years by dividing by 12, so 18 becomes 1.5.
    ''' </summary>
    Private Function PeriodeInJaren(PeriodeInMaanden As Double()) As Double()
        Dim jaren As Double() = {}
        ReDim jaren(PeriodeInMaanden.Length - 1)
        For i As Integer = 0 To PeriodeInMaanden.Length - 1
            jaren(i) = PeriodeInMaanden(i) / 12
        Next

        Return jaren

    End Function
    ''' <summary>
    ''' Math.Round rounds halves to the even neighbour, so 1234.5 becomes 1234 and 1235.5 becomes
    ''' 1236. The digits then go through Scheduler.StripNumber and Scheduler.AddCommas, and the euro
    ''' sign and a space are put in front.
    ''' </summary>
    Private Function MakeCurrencyFormat(num As Double) As String

        Dim chcur As String = "€"

        Dim bedr As String = Math.Round(num).ToString
        bedr = Scheduler.AddCommas(Scheduler.StripNumber(bedr))
        bedr = chcur + " " + bedr
        Return bedr
    End Function

    ''' <summary>
    ''' Sets the result to OK however the form is closed, so a caller using ShowDialog always gets
    ''' OK back.
    ''' </summary>
    Private Sub GraphsOverview_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Only the overview chart and the table are redrawn. The scenario chart and the summary blocks
    ''' keep their current content.
    ''' </summary>
    Private Sub ComboGraphType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGraphType.SelectedIndexChanged


        If Results.Count > 0 Then

            Select Case ComboGraphType.SelectedIndex
                Case 0
                    GiveSummary(SummaryType.HypotheekWaarde)
                Case 1
                    GiveSummary(SummaryType.Maandbedrag)
                Case 2
                    GiveSummary(SummaryType.RentePerMaand)
                Case 3
                    GiveSummary(SummaryType.AflossingPerMaand)

            End Select
        End If

    End Sub

    Private Sub SplitContainer1_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub

    Private Sub ChartResults_Click(sender As Object, e As EventArgs) Handles ChartResults.Click

    End Sub

    ''' <summary>
    ''' A new scenario redraws its chart with the currently chosen series type and rebuilds the
    ''' summary blocks for that scenario.
    ''' </summary>
    Private Sub ComboScenario_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboScenario.SelectedIndexChanged

        Select Case ComboScenarioType.SelectedIndex
            Case 0
                PlotScenario(SummaryType.HypotheekWaarde, ComboScenario.SelectedIndex)
            Case 1
                PlotScenario(SummaryType.Maandbedrag, ComboScenario.SelectedIndex)
            Case 2
                PlotScenario(SummaryType.RentePerMaand, ComboScenario.SelectedIndex)
            Case 3
                PlotScenario(SummaryType.AflossingPerMaand, ComboScenario.SelectedIndex)
        End Select

        RefreshSummaryFlow(ComboScenario.SelectedIndex)


    End Sub

    ''' <summary>
    ''' Creates a ResizableComponent, places it 20 pixels right of the row's last control (or at 2,2
    ''' in an empty row), sizes and colours it, and adds it to the row. For example, a last block at
    ''' X=2 and width 150 puts the new block at Left 172. The return type isn't declared, so callers
    ''' assign the result to a ResizableComponent.
    ''' </summary>
    Private Function AddBlock(row As FlowLayoutPanel)

        Dim newBlock As ResizableComponent = Nothing

        Dim noControls = row.Controls.Count

        ' Suspending layout lets the block be set up and added without a layout pass for each
        ' property change.
        Me.SuspendLayout()

        If (newBlock Is Nothing) Then
            newBlock = New ResizableComponent

            If noControls > 0 Then
                Dim lastBlock As Control = row.Controls(noControls - 1)
                newBlock.Left = lastBlock.Location.X + lastBlock.Width + 20
                newBlock.Top = lastBlock.Location.Y
            Else
                newBlock.Left = 2
                newBlock.Top = 2
            End If

            newBlock.Height = blockHeight
            newBlock.Margin = New Padding(2, 2, 5, 2)
            newBlock.BackColor = Color.AliceBlue
            row.Controls.Add(newBlock)

        Else
            row.Controls.Remove(newBlock)
            newBlock = Nothing
        End If

        Me.ResumeLayout()

        Return newBlock
    End Function

    ''' <summary>
    ''' Only the scenario chart is redrawn. The summary blocks depend on the scenario, not on the
    ''' series type.
    ''' </summary>
    Private Sub ComboScenarioType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboScenarioType.SelectedIndexChanged

        Select Case ComboScenarioType.SelectedIndex
            Case 0
                PlotScenario(SummaryType.HypotheekWaarde, ComboScenario.SelectedIndex)
            Case 1
                PlotScenario(SummaryType.Maandbedrag, ComboScenario.SelectedIndex)
            Case 2
                PlotScenario(SummaryType.RentePerMaand, ComboScenario.SelectedIndex)
            Case 3
                PlotScenario(SummaryType.AflossingPerMaand, ComboScenario.SelectedIndex)
        End Select

    End Sub

    Private Sub SummaryFlowLayout_Paint(sender As Object, e As PaintEventArgs) Handles SummaryFlowLayout.Paint
        'RefreshSummaryFlow: causes too many repitions (e.g. when clicking refresh macro button)
        'only refresh when stable
    End Sub

    ''' <summary>
    ''' Blocks are built from Simulations(0) of the chosen scenario only, with one block per
    ''' HypotheekPeriode in order. Like PlotScenario, an index of -1 is read as 0.
    ''' </summary>
    Private Sub RefreshSummaryFlow(index As Integer)

        If index < 0 Then index = 0

        Dim simulation As HypotheekObject = Results(index).Simulations(0)

        ' Cast requires every child to be a ResizableComponent. ToList takes a snapshot first,
        ' because disposing a control removes it from the Controls collection being walked.
        For Each kid As ResizableComponent In SummaryFlowLayout.Controls.Cast(Of ResizableComponent)().ToList()
            kid.Dispose()
        Next

        SummaryFlowLayout.Controls.Clear()

        For Each period As HypotheekPeriode In simulation.Periodes

            Dim summaryBlock As ResizableComponent
            summaryBlock = AddBlock(SummaryFlowLayout)
            summaryBlock.SetHypotheekType(period.HypotheekType)
            ' Looptijd is in months. CInt rounds halves to even, so 360 gives 30 and 66 (5.5
            ' years) gives 6.
            summaryBlock.SetLooptijdJaar(CInt(period.Looptijd / 12))
            summaryBlock.SetRenteType(period.RenteType)
            ' The monthly rate times 12 gives a yearly rate, so 0.0025 becomes 0.03.
            summaryBlock.SetRente(period.MaandRente * 12)
            summaryBlock.SetHypotheekRegels(period.HypotheekRegels)
            summaryBlock.IsResizable = False

        Next

    End Sub


End Class
