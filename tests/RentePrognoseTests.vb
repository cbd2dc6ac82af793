''' <summary>
''' Tests the rate models, jump draws and random draws on their bounds and on known values. With
''' zero in the last volatility arguments, the expected 0.030083 equals 0.03 + 0.1 × (0.04 − 0.03) /
''' 12. The expected short rates {0.02, 0.025} are half of the long rates {0.04, 0.05}. The 360 jump
''' steps yield 361 values, one per step plus the start. The spread of 10000 normal draws is checked
''' within 0.45 to 0.55 around 0.5.
''' </summary>
Public Class RentePrognoseTests

    <Fact>
    Public Sub RateModelsGiveTheirDocumentedSteps()
        Dim prognose As New RentePrognose
        Dim path As Double() = prognose.OneParameterModel(0.03, 1 / 12, 0.04, 0.1, 0, 0, 3)
        Assert.Equal(0.030083, path(1), 6)
        Assert.Equal(0.03, prognose.Vasicek(0.03, 1 / 12, 0.04, 0.1, 0, 1)(0))

        Assert.Equal({0.02, 0.025}, prognose.ShortTermFromLongTerm(0.02, {0.04, 0.05}))
    End Sub

    <Fact>
    Public Sub SimulatedLongRatesStayPositiveWithJumpsWithinTheirBounds()
        Dim prognose As New RentePrognose
        Dim jumps As Double() = prognose.UJumps(0.001, 0.007, 3, 360)
        Assert.Equal(361, jumps.Length)
        Assert.All(jumps, Sub(s) Assert.InRange(s, 0.001, 0.007))

        Dim rates As Double() = prognose.Brownian(0.025, jumps, 360, False)
        Assert.Equal(0.025, rates(0))
        Assert.All(rates, Sub(r) Assert.True(r > 0))
    End Sub

    <Fact>
    Public Sub DrawsStayWithinTheirBounds()
        Assert.All(Statistics.U(300, 500, 1000), Sub(u) Assert.InRange(u, 300, 500))
        Assert.Equal(7, Statistics.N(7, 0))

        Dim normals As Double() = Statistics.N(2, 0.5, 10000)
        Assert.Equal(2, normals.Average(), 1)
        Assert.InRange(Math.Sqrt(normals.Select(Function(x) (x - 2) ^ 2).Average()), 0.45, 0.55)
    End Sub

End Class
