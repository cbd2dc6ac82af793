Imports SchedulerDummy.ResizableComponent

''' <summary>
''' The calculation core as Bereken joins it: HypotheekObject over HypotheekPeriodes, and
''' HypotheekSimulatie over the calculated objects.
''' </summary>
Public Class CalculationTests

    ''' <summary>
    ''' Every period the tests build is fixed-rate on a home worth 200000, which the rule test's
    ''' ratios are taken against.
    ''' </summary>
    Private Shared Function Periode(type As HypotheekType, maandRente As Double, looptijd As Integer, Optional regels As List(Of HypotheekRegel) = Nothing) As HypotheekPeriode
        Return New HypotheekPeriode(type, 0, 0, maandRente, looptijd, 200000, HypotheekRenteType.Vast, regels)
    End Function

    ''' <summary>
    ''' Periods are added in the order given before Calculate runs; in the returned arrays index 0
    ''' is the start and index n the end of month n.
    ''' </summary>
    Private Shared Function Bereken(startSom As Double, ParamArray periodes As HypotheekPeriode()) As HypotheekObject
        Dim obj As New HypotheekObject With {.StartSom = startSom}
        For Each p In periodes
            obj.AddPeriode(p)
        Next
        obj.Calculate()
        Return obj
    End Function

    <Fact>
    Public Sub AnAnnuityOverTwoPeriodsWithDifferentRatesEndsAtZero()
        Dim obj = Bereken(100000, Periode(HypotheekType.Annuitair, 0.002, 120), Periode(HypotheekType.Annuitair, 0.004, 240))

        Assert.Equal(360, obj.TotaleLooptijd)
        Assert.Equal(100000, obj.TotaalBedrag(0))
        Assert.InRange(obj.TotaalBedrag(120), 60000, 90000)
        Assert.Equal(0, obj.TotaalBedrag(360), 6)
        ' Within a period the monthly amount stays the same.
        Assert.Equal(obj.RentePerMaand(1) + obj.AflossingPerMaand(1), obj.RentePerMaand(120) + obj.AflossingPerMaand(120), 6)
    End Sub

    <Fact>
    Public Sub LinearRepaymentsStayEqualAcrossPeriods()
        Dim obj = Bereken(120000, Periode(HypotheekType.Lineair, 0.003, 120), Periode(HypotheekType.Lineair, 0.002, 240))

        ' Skip(1) drops the starting month; 120000 over 360 months is 333.33 in every month of
        ' both periods, and month 1 pays 0.3% of 120000, 360.
        Assert.All(obj.AflossingPerMaand.Skip(1), Sub(a) Assert.Equal(120000 / 360, a, 6))
        Assert.Equal(120000 * 0.003, obj.RentePerMaand(1), 6)
        Assert.Equal(0, obj.TotaalBedrag(360), 6)
    End Sub

    <Fact>
    Public Sub InterestOnlyKeepsTheBalance()
        Dim obj = Bereken(150000, Periode(HypotheekType.Aflossingsvrij, 0.0025, 120))

        ' With no repayment every balance stays 150000, and each month pays 0.25% of it, 375.
        Assert.All(obj.TotaalBedrag, Sub(t) Assert.Equal(150000, t))
        Assert.All(obj.AflossingPerMaand, Sub(a) Assert.Equal(0, a))
        Assert.Equal(375, obj.RentePerMaand(60), 6)
    End Sub

    <Fact>
    Public Sub ARuleLowersTheRateOnceTheBalanceIsAtOrBelowItsRatio()
        ' 190000 of 200000 is 0.95: the 0.9 rule waits until the balance reaches 180000, then the
        ' annuity restarts at 1.2% and still ends at 0.
        Dim regels As New List(Of HypotheekRegel) From {
            New HypotheekRegel With {.Ratio = 0.9, .Rente = 0.012D}}
        Dim obj = Bereken(190000, Periode(HypotheekType.Annuitair, 0.03 / 12, 360, regels))

        ' 0.03 / 12 is 0.25% a month, so month 1 pays 475 on 190000.
        Assert.Equal(190000 * 0.03 / 12, obj.RentePerMaand(1), 6)
        ' lowered is the first month whose opening balance, TotaalBedrag(m - 1), is at or below
        ' 180000; that month's interest is expected at 1.2% / 12 of that balance.
        Dim lowered As Integer = Enumerable.Range(1, 360).First(Function(m) obj.TotaalBedrag(m - 1) <= 180000)
        Assert.Equal(obj.TotaalBedrag(lowered - 1) * 0.012 / 12, obj.RentePerMaand(lowered), 6)
        Assert.Equal(0, obj.TotaalBedrag(360), 6)

        ' Of several matching rules, the lowest ratio's rate applies, as the block hands them
        ' over sorted from high to low.
        Dim block As New ResizableComponent
        ' At 130000 of 200000 the ratio is 0.65: the 0.8 and 0.7 rules match and 0.6 does not, so
        ' the 0.7 rule's 1.2% applies and month 1 pays 130.
        block.AddHypotheekRegel(0.6, 0.01)
        block.AddHypotheekRegel(0.8, 0.015)
        block.AddHypotheekRegel(0.7, 0.012)
        Dim lineair = Bereken(130000, Periode(HypotheekType.Lineair, 0.03 / 12, 120, block.GetHypotheekRegels()))
        Assert.Equal(130000 * 0.012 / 12, lineair.RentePerMaand(1), 6)

        ' A period made without rules keeps its own rate.
        Dim zonderRegels As New HypotheekPeriode With {.Looptijd = 12, .MaandRente = 0.001, .StartSomPeriode = 1000, .PeriodesTotEinde = 12, .WoningWaarde = 2000}
        Assert.True(zonderRegels.Calculate())
        Assert.Equal(1, zonderRegels.RentePerMaand(0), 6)
    End Sub

    <Fact>
    Public Sub AVariableRateFollowsTheShortRatePath()
        ' MaandRente is 0, yet interest follows R1 as yearly rates: 1.2% / 12 is 0.1% in months 1
        ' to 12, and 2.4% / 12 is 0.2% from month 13 on the balance after month 12.
        Dim p = Periode(HypotheekType.Annuitair, 0, 24)
        p.RenteType = HypotheekRenteType.Variabel
        p.R1 = Enumerable.Range(0, 24).Select(Function(m) If(m < 12, 0.012, 0.024)).ToArray()
        Dim obj = Bereken(100000, p)

        Assert.Equal(100000 * 0.001, obj.RentePerMaand(1), 6)
        Assert.Equal(obj.TotaalBedrag(12) * 0.002, obj.RentePerMaand(13), 6)
        Assert.Equal(0, obj.TotaalBedrag(24), 6)
    End Sub

    <Fact>
    Public Sub AnalyzeGivesMinimumMeanAndMaximumPerMonth()
        ' Interest-only loans of 100000 at 0.1% and 0.3% a month pay 100 and 300 each month, so
        ' the mean is 200 and, with no repayment, the highest monthly amount is 300.
        Dim low = Bereken(100000, Periode(HypotheekType.Aflossingsvrij, 0.001, 12))
        Dim high = Bereken(100000, Periode(HypotheekType.Aflossingsvrij, 0.003, 12))
        Dim simulatie As New HypotheekSimulatie With {.StartSom = 100000, .Simulations = New List(Of HypotheekObject) From {low, high}}
        simulatie.Analyze()

        Assert.Equal(100, simulatie.MinRentePerMaand(5), 6)
        Assert.Equal(200, simulatie.MeanRentePerMaand(5), 6)
        Assert.Equal(300, simulatie.MaxBedragPerMaand(5), 6)
        ' The starting month pays nothing and is no monthly amount.
        Assert.Equal(100, simulatie.MinMaandBedrag, 6)
        ' Over 12 months the two loans pay 1200 and 3600 in interest, with a mean of 2400.
        Assert.Equal(1200, simulatie.MinTotaalRente, 6)
        Assert.Equal(2400, simulatie.MeanTotaalRente, 6)
        Assert.Equal(3600, simulatie.MaxTotaalRente, 6)
        Assert.Equal(12, simulatie.PeriodenMaanden.Last())
    End Sub

End Class
