''' <summary>
''' Random draws from VB's Rnd(), so a Randomize() call before drawing reseeds them.
''' </summary>
Public Module Statistics

    ''' <summary>
    ''' One uniform draw between a and b.
    ''' </summary>
    Public Function U(a As Double, b As Double) As Double
        Return a + (b - a) * Rnd()
    End Function

    Public Function U(a As Double, b As Double, count As Integer) As Double()
        Return Draws(count, Function() U(a, b))
    End Function

    ''' <summary>
    ''' One normal draw with mean m and standard deviation s (Box-Muller).
    ''' </summary>
    Public Function N(m As Double, s As Double) As Double
        ' 1 - Rnd() lies in (0, 1], so the logarithm stays finite.
        Dim u1 As Double = 1 - Rnd()
        Dim u2 As Double = Rnd()
        Return m + s * Math.Sqrt(-2 * Math.Log(u1)) * Math.Cos(2 * Math.PI * u2)
    End Function

    Public Function N(m As Double, s As Double, count As Integer) As Double()
        Return Draws(count, Function() N(m, s))
    End Function

    Private Function Draws(count As Integer, draw As Func(Of Double)) As Double()
        Return Enumerable.Range(0, count).Select(Function(i) draw()).ToArray()
    End Function

End Module
