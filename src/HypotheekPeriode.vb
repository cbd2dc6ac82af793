' Computes one stretch of a mortgage month by month (interest, repayment and remaining balance)
' for annuity, linear or interest-only loans. The rate is either fixed or variable. A fixed rate
' starts at MaandRente and is replaced by loan-to-value rules through CheckRegels; a variable rate
' is taken each month from the annual rates in R1, divided by 12. Calculate fills three arrays of
' Looptijd entries from the Periode and ResterendeSom formula helpers and stores the last balance
' in SomAanEindePeriode. StartSomPeriode, PeriodesTotEinde and the rate inputs must therefore be
' set before it runs.
Imports SchedulerDummy.ResizableComponent

Public Class HypotheekPeriode

  Private _R1() As Double
  Private _R360() As Double
  Private _woningwaarde As Double
  Private _renteType As HypotheekRenteType
  Private _HypotheekRegels As List(Of HypotheekRegel)
  Private _rentepermaand() As Double
  Private _aflossingpermaand() As Double
  Private _restbedrag() As Double
  Private _somEindePeriode As Double
  Private _HypotheekType As HypotheekType
  Private _StartSomVoorPeriode As Double
  ''' <summary>
  ''' Months left until the end of the whole mortgage, counted from this period's first month; the
  ''' formula helpers receive this span, not Looptijd.
  ''' </summary>
  Private _PeriodesTotEinde As Double
  Private _MaandRente As Double
  Private _looptijd As Integer

  ''' <summary>
  ''' Returns the monthly rate for a balance. The ratio som / waarde is compared with every rule,
  ''' and each rule whose Ratio is at or above it replaces the rate with its annual Rente / 12, so
  ''' the last matching rule in list order wins. With no rules or no match, startrente comes back
  ''' unchanged. Example: 180000 / 200000 = 0.9 against rules (1.0, 0.05) then (0.9, 0.045) matches
  ''' both and returns 0.045 / 12 = 0.00375.
  ''' </summary>
  Private Function CheckRegels(som As Double, waarde As Double, startrente As Double, HypotheekRenteRegels As List(Of HypotheekRegel)) As Double

    Dim ratio As Double = som / waarde
    Dim newrente As Double = startrente

    For Each HypRegel As HypotheekRegel In HypotheekRenteRegels
      If ratio <= HypRegel.Ratio Then
        newrente = HypRegel.Rente / 12D
      End If
    Next

    Return newrente

  End Function

  Public Sub New(hypotheektype As HypotheekType, StartSomVoorPeriode As Double, PeriodesTotEindeHypotheek As Integer, Maandrente As Double, Looptijd As Integer, woningwaarde As Double, Optional rentetype As HypotheekRenteType = HypotheekRenteType.Vast, Optional HypotheekRenteRegels As List(Of HypotheekRegel) = Nothing)
    Me.HypotheekType = hypotheektype
    Me.Looptijd = Looptijd
    Me.StartSomPeriode = StartSomVoorPeriode
    Me.PeriodesTotEinde = PeriodesTotEindeHypotheek
    Me.MaandRente = Maandrente
    ' A missing rule list becomes an empty one, so CheckRegels can loop without a null check and
    ' keeps the start rate.
    Me.HypotheekRegels = If(HypotheekRenteRegels, New List(Of HypotheekRegel))
    Me.RenteType = rentetype
    Me.WoningWaarde = woningwaarde

  End Sub

  Public Sub New()
    'Default
    Me.HypotheekType = HypotheekType.Annuitair
    Me.Looptijd = 0
    Me.StartSomPeriode = 0
    Me.PeriodesTotEinde = 0
    Me.MaandRente = 0
    Me.HypotheekRegels = New List(Of HypotheekRegel)
    Me.RenteType = HypotheekRenteType.Vast
    Me.WoningWaarde = 0

  End Sub

  ''' <summary>
  ''' With Looptijd 0 or below it returns False without touching the arrays or SomAanEindePeriode,
  ''' so results from an earlier run stay in place.
  ''' </summary>
  Function Calculate() As Boolean

    'Directly performs the calculations. 
    'Returns True if done properly. The results can be
    'retrieved using the getters
    Dim i As Integer

    'Do some checks
    If Looptijd > 0 Then
      'Reset the lists
      ReDim _rentepermaand(_looptijd - 1)
      ReDim _aflossingpermaand(_looptijd - 1)
      ReDim _restbedrag(_looptijd - 1)

      'Do the calculation
      Dim rentes As Double = MaandRente   'The interest rate of the current month
      ' rk is the rate the current annuity group was computed with; while rentes equals it, months
      ' continue that schedule, and a change starts a new group.
      Dim rk As Double = MaandRente   'Rente continued, the interest continued from the previous month
      Dim Somstart As Double = StartSomPeriode
      Dim PeriodesGroup As Integer = PeriodesTotEinde    'Number of periods until end of the group/loop
      Dim Periode As Integer = 1
      For i = 1 To _looptijd
        If HypotheekType = HypotheekType.Annuitair Then
          If RenteType = HypotheekRenteType.Vast Then
            If i = 1 Then
              'Use the interest based on the initial somstart if month 1
              'In all other cases, the interest is determined based
              'on the interest of the previous month
              rentes = CheckRegels(StartSomPeriode, WoningWaarde, MaandRente, HypotheekRegels)
              rk = rentes
            Else
              ' _restbedrag(i - 2) is the previous month's balance; the current rate is passed as
              ' fallback, so it is kept when no rule matches.
              rentes = CheckRegels(_restbedrag(i - 2), WoningWaarde, rentes, HypotheekRegels)
            End If
          Else
            If (i = 1) Then
              ' R1 must hold at least Looptijd annual rates, read at index i - 1 for month i.
              rentes = R1(i - 1) / 12
              rk = rentes
            Else
              rentes = R1(i - 1) / 12
            End If
          End If

          ' At i = 1 both branches set rk to rentes, so the first month always takes this branch
          ' and _restbedrag(i - 2) below is never read at index -1.
          If rk = rentes Then
            _rentepermaand(i - 1) = PeriodeRenteAnnuitair(Somstart, rentes, PeriodesGroup, Periode)
            _aflossingpermaand(i - 1) = PeriodeAflossingAnnuitair(Somstart, rentes, PeriodesGroup, Periode)
            _restbedrag(i - 1) = ResterendeSomAnnuitair(Somstart, rentes, PeriodesGroup, Periode)
          Else
            'Update the group
            Somstart = _restbedrag(i - 2)
            ' The new group covers the months left, including this one, and restarts from the
            ' previous balance. Example: PeriodesTotEinde 360 and a rate change at i = 13 gives
            ' 348 months, recalculated from the balance after month 12.
            PeriodesGroup = PeriodesTotEinde - i + 1
            Periode = 1

            _rentepermaand(i - 1) = PeriodeRenteAnnuitair(Somstart, rentes, PeriodesGroup, Periode)
            _aflossingpermaand(i - 1) = PeriodeAflossingAnnuitair(Somstart, rentes, PeriodesGroup, Periode)
            _restbedrag(i - 1) = ResterendeSomAnnuitair(Somstart, rentes, PeriodesGroup, Periode)
            rk = rentes  'Update the remaining continued interest
          End If
          Periode += 1

        ElseIf HypotheekType = HypotheekType.Lineair Then
          If RenteType = HypotheekRenteType.Vast Then
            If i = 1 Then
              rentes = CheckRegels(StartSomPeriode, WoningWaarde, MaandRente, HypotheekRegels)
            End If
            ' Linear months are always computed from StartSomPeriode and the month number over
            ' PeriodesTotEinde, so a rate change alters only the rentes passed in, without
            ' starting a new group as the annuity branch does.
            _rentepermaand(i - 1) = PeriodeRenteLineair(StartSomPeriode, rentes, PeriodesTotEinde, i)
            _aflossingpermaand(i - 1) = PeriodeAflossingLineair(StartSomPeriode, rentes, PeriodesTotEinde, i)
            _restbedrag(i - 1) = ResterendeSomLineair(StartSomPeriode, rentes, PeriodesTotEinde, i)
            ' The rate for the next month comes from this month's balance, with MaandRente rather
            ' than the current rate as the fallback.
            rentes = CheckRegels(_restbedrag(i - 1), WoningWaarde, MaandRente, HypotheekRegels)
          Else
            rentes = R1(i - 1) / 12  'The first element of r1(..) uses the R1 from the start of the first year
            _rentepermaand(i - 1) = PeriodeRenteLineair(StartSomPeriode, rentes, PeriodesTotEinde, i)
            _aflossingpermaand(i - 1) = PeriodeAflossingLineair(StartSomPeriode, rentes, PeriodesTotEinde, i)
            _restbedrag(i - 1) = ResterendeSomLineair(StartSomPeriode, rentes, PeriodesTotEinde, i)
          End If

        ElseIf HypotheekType = HypotheekType.Aflossingsvrij Then
          If RenteType = HypotheekRenteType.Vast Then
            If i = 1 Then
              rentes = CheckRegels(StartSomPeriode, WoningWaarde, MaandRente, HypotheekRegels)
            End If
            ' For interest-only loans the balance helper receives only StartSomPeriode and no
            ' month index, and CheckRegels below is fed that balance each month.
            _rentepermaand(i - 1) = PeriodeRenteAflossingsVrij(StartSomPeriode, rentes)
            _aflossingpermaand(i - 1) = PeriodeAflossingAflossingsVrij(StartSomPeriode, PeriodesTotEinde, i)
            _restbedrag(i - 1) = ResterendeSomAflossingsVrij(StartSomPeriode)
            rentes = CheckRegels(_restbedrag(i - 1), WoningWaarde, MaandRente, HypotheekRegels)
          Else
            rentes = R1(i - 1) / 12   'The first element of R1(..) uses the R1 from the start of the first year
            _rentepermaand(i - 1) = PeriodeRenteAflossingsVrij(StartSomPeriode, rentes)
            _aflossingpermaand(i - 1) = PeriodeAflossingAflossingsVrij(StartSomPeriode, PeriodesTotEinde, i)
            _restbedrag(i - 1) = ResterendeSomAflossingsVrij(StartSomPeriode)
          End If

        End If

      Next

      'Update the end sum
      _somEindePeriode = _restbedrag(_looptijd - 1)

      'Something went right here, return True
      Return True

    Else
      'Something went wrong here, return False
      Return False
    End If

  End Function

  ''' <summary>
  ''' Annual rates, one per month, read only when RenteType is not Vast; Calculate divides each one
  ''' by 12.
  ''' </summary>
  Property R1() As Double()
    Get
      Return _R1
    End Get
    Set(value As Double())
      _R1 = value
    End Set
  End Property
  Property R360() As Double()
    Get
      Return _R360
    End Get
    Set(value As Double())
      _R360 = value
    End Set
  End Property

  Property WoningWaarde As Double
    Get
      Return _woningwaarde
    End Get
    Set(value As Double)
      _woningwaarde = value
    End Set
  End Property

  Property RenteType As HypotheekRenteType
    Get
      Return _renteType
    End Get
    Set(value As HypotheekRenteType)
      _renteType = value
    End Set
  End Property

  Property HypotheekRegels As List(Of HypotheekRegel)
    Get
      Return _HypotheekRegels
    End Get
    Set(value As List(Of HypotheekRegel))
      _HypotheekRegels = value
    End Set
  End Property

  ReadOnly Property RentePerMaand() As Double()
    Get
      Return _rentepermaand
    End Get
  End Property

  ReadOnly Property AflossingPerMaand() As Double()
    Get
      Return _aflossingpermaand
    End Get
  End Property

  ReadOnly Property Restbedrag() As Double()
    Get
      Return _restbedrag
    End Get
  End Property

  ReadOnly Property SomAanEindePeriode As Double
    Get
      Return _somEindePeriode
    End Get
  End Property

  Property HypotheekType As HypotheekType
    Get
      Return _HypotheekType
    End Get
    Set(value As HypotheekType)
      _HypotheekType = value
    End Set
  End Property

  Property StartSomPeriode As Double
    Get
      Return _StartSomVoorPeriode
    End Get
    Set(value As Double)
      _StartSomVoorPeriode = value
    End Set
  End Property

  Property PeriodesTotEinde As Double
    Get
      Return _PeriodesTotEinde
    End Get
    Set(value As Double)
      _PeriodesTotEinde = value
    End Set
  End Property

  Property MaandRente As Double
    Get
      Return _MaandRente
    End Get
    Set(value As Double)
      _MaandRente = value
    End Set
  End Property

  Property Looptijd As Integer
    Get
      Return _looptijd
    End Get
    Set(value As Integer)
      _looptijd = value
    End Set
  End Property

End Class
