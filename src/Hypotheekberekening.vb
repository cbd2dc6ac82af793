''' <summary>
''' Computes mortgage schedule figures for three repayment schemes: interest-only, where the balance
''' never falls; annuity, with a fixed total payment; and linear, with a fixed repayment. Each
''' scheme has stateless functions that take the start sum, a periodic rate as a fraction and a
''' 1-based period number k. The annuity interest and repayment functions both start from Annuiteit.
''' MaandbedragPerMaand then adds per-period interest and repayment arrays into the total payment
''' for each period.
''' </summary>
Module HypotheekBerekening

  'Aflossingsvrij
  Function ResterendeSomAflossingsVrij(StartSom As Double) As Double
    ' No repayment is ever made, so the balance is the start sum in every period.
    Return StartSom
  End Function
  Function PeriodeRenteAflossingsVrij(StartSom As Double, Maandrente As Double)
    Return Maandrente * StartSom
  End Function
  Function PeriodeAflossingAflossingsVrij(StartSom As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    Return 0.0
  End Function

  'Annuitair
  Function Annuiteit(ResterendeHypotheekSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer) As Double
    Dim r As Double = Maandrente
    Dim n As Integer = PeriodesTotAfgelost
    Dim A As Double = ResterendeHypotheekSom
    ' Fixed payment that clears A in n periods. For example, A = 1000, r = 0.01 and n = 1 gives
    ' 1010.
    Return r / (1 - (1 + r) ^ (-1 * n)) * A
  End Function

  ''' <summary>
  ''' Balance after k of n payments. k = 0 returns StartSom and k = n returns 0.
  ''' </summary>
  Function ResterendeSomAnnuitair(StartSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    Dim A As Double = StartSom
    Dim r As Double = Maandrente
    Dim n As Integer = PeriodesTotAfgelost
    Dim k As Integer = HuidigePeriode
    ' The fraction is the share of the principal already repaid after k payments.
    Return (1 - ((1 + r) ^ k - 1) / ((1 + r) ^ n - 1)) * A
  End Function

  Function PeriodeRenteAnnuitair(StartSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    Dim A As Double = StartSom
    Dim r As Double = Maandrente
    Dim n As Integer = PeriodesTotAfgelost
    Dim k As Integer = HuidigePeriode
    Dim an As Double = Annuiteit(A, r, n)
    ' Annuity minus this period's repayment, so interest plus repayment equals Annuiteit every
    ' period. Month 2 of the 100000 example gives 599.55 - 100.05 = 499.50.
    Return an - ((1 + r) ^ (k - 1)) * (an - r * A)
  End Function

  Function PeriodeAflossingAnnuitair(StartSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    Dim A As Double = StartSom
    Dim r As Double = Maandrente
    Dim n As Integer = PeriodesTotAfgelost
    Dim k As Integer = HuidigePeriode
    Dim an As Double = Annuiteit(A, r, n)
    ' The repayment grows by a factor 1 + r each month. For 100000 at r = 0.005 over 360 months,
    ' month 1 repays 599.55 - 500 = 99.55.
    Return (1 + r) ^ (k - 1) * (an - r * A)
  End Function

  'Lineair
  Function PeriodeAflossingLineair(StartSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    ' For example, 120000 over 360 periods repays 333.33 each period.
    Return StartSom / PeriodesTotAfgelost
  End Function

  Function PeriodeRenteLineair(StartSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    Dim A As Double = StartSom
    Dim r As Double = Maandrente
    Dim k As Integer = HuidigePeriode

    ' Interest on the balance left after k - 1 equal repayments.
    Return (A - StartSom / PeriodesTotAfgelost * (k - 1)) * r
  End Function

  Function ResterendeSomLineair(StartSom As Double, Maandrente As Double, PeriodesTotAfgelost As Integer, HuidigePeriode As Integer) As Double
    Dim A As Double = StartSom
    Dim k As Integer = HuidigePeriode
    ' After 12 of 360 periods on 120000, this leaves 116000.
    Return A - StartSom / PeriodesTotAfgelost * k
  End Function

  Function MaandbedragPerMaand(rente() As Double, aflossing() As Double)

    ' Sized from rente. When the two lengths differ, the result stays all zeros.
    Dim bedrag(UBound(rente, 1)) As Double
    If UBound(rente, 1) = UBound(aflossing, 1) Then
      ' Adds element by element. For example, interest {500, 499.50} plus repayment {99.55,
      ' 100.05} gives {599.55, 599.55}.
      For i As Integer = 0 To UBound(rente, 1)
        bedrag(i) = rente(i) + aflossing(i)
      Next
    End If

    Return bedrag

  End Function

End Module
