''' <summary>
''' Aggregates a list of already calculated HypotheekObject schedules. For monthly payment, balance,
''' repayment and interest it builds per-month minimum, maximum and mean arrays. It also records the
''' lowest, highest and mean total interest, and the lowest and highest monthly payment. Analyze
''' must run after Simulations is set and each object's Calculate has filled its arrays. The result
''' arrays are sized from the first schedule's TotaleLooptijd, so every schedule is expected to have
''' that length, and the results are read through the properties afterwards.
''' </summary>
Public Class HypotheekSimulatie
    Private _Startsom As Double
    Private _PeriodenMaanden() As Integer

    Private _MinBedragPerMaand() As Double
    Private _MaxBedragPerMaand() As Double
    Private _MeanBedragPerMaand() As Double

    Private _MinHypotheekWaarde() As Double
    Private _MaxHypotheekWaarde() As Double
    Private _MeanHypotheekWaarde() As Double

    Private _MinAflossingPerMaand() As Double
    Private _MaxAflossingPerMaand() As Double
    Private _MeanAflossingPerMaand() As Double

    Private _MinRentePerMaand() As Double
    Private _MaxRentePerMaand() As Double
    Private _MeanRentePerMaand() As Double

    Private _simulations As List(Of HypotheekObject) = Nothing

    'Metadata 
    Private _minTotaalRente As Double
    Private _maxTotaalRente As Double
    Private _meanTotaalRente As Double
    Private _minPerMaand As Double = 0
    Private _maxPerMaand As Double = 0

    Public Sub New()
        _minTotaalRente = 0
        _maxTotaalRente = 0
        _meanTotaalRente = 0
        _Startsom = 0

    End Sub

    Property StartSom As Double
        Get
            Return _Startsom
        End Get
        Set(value As Double)
            _Startsom = value
        End Set
    End Property

    ''' <summary>
    ''' Seeds a minimum array with Double.MaxValue so the first value seen at each index always
    ''' replaces it.
    ''' </summary>
    Private Sub AllMax(ByRef a() As Double)
        For i As Integer = 0 To UBound(a, 1)
            a(i) = System.Double.MaxValue
        Next
    End Sub

    ''' <summary>
    ''' Seeds a maximum array with zero, so an index whose values are all negative keeps 0.
    ''' </summary>
    Private Sub AllZeros(ByRef a() As Double)
        For i As Integer = 0 To UBound(a, 1)
            a(i) = 0.0
        Next
    End Sub

    Sub Analyze()

        ' The minimums start at Double.MaxValue and the maximums at 0, so the first schedule sets
        ' both.
        Dim minBedrag As Double = System.Double.MaxValue
        Dim maxBedrag As Double = 0
        Dim minTotRente As Double = System.Double.MaxValue
        Dim maxTotRente As Double = 0
        Dim meanTotRente As Double = 0
        ' aantalSimulaties counts the simulations and is the divisor for every mean.
        Dim aantalSimulaties As Integer = 0

        Dim h As HypotheekObject
        Dim totTotRente As Double
        Dim bedraghypo() As Double

        ' First throws on an empty list. The ti + 1 entries per array match the index 0 start
        ' entry plus one per month in each HypotheekObject.
        Dim ti = Me.Simulations.First.TotaleLooptijd
        ReDim _MinBedragPerMaand(ti)
        ReDim _MaxBedragPerMaand(ti)
        AllMax(_MinBedragPerMaand) : AllZeros(_MaxBedragPerMaand)
        ReDim _MeanBedragPerMaand(ti)

        ReDim _MinRentePerMaand(ti)
        ReDim _MaxRentePerMaand(ti)
        AllMax(_MinRentePerMaand) : AllZeros(_MaxRentePerMaand)
        ReDim _MeanRentePerMaand(ti)

        ReDim _MinAflossingPerMaand(ti)
        ReDim _MaxAflossingPerMaand(ti)
        AllMax(_MinAflossingPerMaand) : AllZeros(_MaxAflossingPerMaand)
        ReDim _MeanAflossingPerMaand(ti)

        ReDim _MinHypotheekWaarde(ti)
        ReDim _MaxHypotheekWaarde(ti)
        AllMax(_MinHypotheekWaarde) : AllZeros(_MaxHypotheekWaarde)
        ReDim _MeanHypotheekWaarde(ti)

        Dim tmp As Double

        For Each h In Simulations

            ' Index 0 holds zero interest, so the sum covers exactly the months of the schedule.
            totTotRente = h.RentePerMaand.Sum
            meanTotRente += totTotRente
            aantalSimulaties += 1
            ' This is overwritten on every pass, so after the loop it holds the last schedule's
            ' month numbers.
            PeriodenMaanden = h.PeriodeMaanden

            If totTotRente > maxTotRente Then
                maxTotRente = totTotRente
            End If

            If totTotRente < minTotRente Then
                minTotRente = totTotRente
            End If
            ' bedraghypo is built from the interest and repayment arrays; its length sets the
            ' bounds of the per-month loop below, which also indexes the schedule's own arrays.
            bedraghypo = MaandbedragPerMaand(h.RentePerMaand, h.AflossingPerMaand)
            ' Skip(1) leaves out index 0, the start entry where HypotheekObject stores zero
            ' interest and repayment, so the lowest monthly payment comes from real months only.
            If bedraghypo.Skip(1).Min < minBedrag Then
                minBedrag = bedraghypo.Skip(1).Min
            End If
            If bedraghypo.Max > maxBedrag Then
                maxBedrag = bedraghypo.Max
            End If

            ' Each index feeds the four min/max/mean groups; at this point the mean arrays hold
            ' running sums, which are divided after the loop.
            For i As Integer = 0 To UBound(bedraghypo, 1)
                tmp = bedraghypo(i)
                If tmp < _MinBedragPerMaand(i) Then _MinBedragPerMaand(i) = tmp
                If tmp > _MaxBedragPerMaand(i) Then _MaxBedragPerMaand(i) = tmp
                _MeanBedragPerMaand(i) += tmp

                tmp = h.TotaalBedrag(i)
                If tmp < _MinHypotheekWaarde(i) Then _MinHypotheekWaarde(i) = tmp
                If tmp > _MaxHypotheekWaarde(i) Then _MaxHypotheekWaarde(i) = tmp
                _MeanHypotheekWaarde(i) += tmp

                tmp = h.AflossingPerMaand(i)
                If tmp < _MinAflossingPerMaand(i) Then _MinAflossingPerMaand(i) = tmp
                If tmp > _MaxAflossingPerMaand(i) Then _MaxAflossingPerMaand(i) = tmp
                _MeanAflossingPerMaand(i) += tmp

                tmp = h.RentePerMaand(i)
                If tmp < _MinRentePerMaand(i) Then _MinRentePerMaand(i) = tmp
                If tmp > _MaxRentePerMaand(i) Then _MaxRentePerMaand(i) = tmp
                _MeanRentePerMaand(i) += tmp

            Next

        Next

        ' Turns the sums into means. Example: three schedules with month-5 interest of 400, 410
        ' and 420 sum to 1230, giving a mean of 410.
        For i = 0 To ti
            _MeanBedragPerMaand(i) /= aantalSimulaties
            _MeanHypotheekWaarde(i) /= aantalSimulaties
            _MeanAflossingPerMaand(i) /= aantalSimulaties
            _MeanRentePerMaand(i) /= aantalSimulaties
        Next

        ' The mean total interest uses the same count; the minimum and maximum need no division.
        meanTotRente /= aantalSimulaties

        _maxTotaalRente = maxTotRente
        _minTotaalRente = minTotRente
        _meanTotaalRente = meanTotRente

        ' The minimum leaves out month 0 but the maximum includes it.
        _minPerMaand = minBedrag
        _maxPerMaand = maxBedrag

    End Sub

    Property PeriodenMaanden As Integer()
        Get
            Return _PeriodenMaanden
        End Get
        Set(value As Integer())
            _PeriodenMaanden = value
        End Set
    End Property

    ReadOnly Property MinBedragPerMaand() As Double()
        Get
            Return _MinBedragPerMaand
        End Get
    End Property

    ReadOnly Property MaxBedragPerMaand() As Double()
        Get
            Return _MaxBedragPerMaand
        End Get
    End Property

    ReadOnly Property MeanBedragPerMaand() As Double()
        Get
            Return _MeanBedragPerMaand
        End Get
    End Property

    ReadOnly Property MinHypotheekWaarde() As Double()
        Get
            Return _MinHypotheekWaarde
        End Get
    End Property

    ReadOnly Property MaxHypotheekWaarde() As Double()
        Get
            Return _MaxHypotheekWaarde
        End Get
    End Property

    ReadOnly Property MeanHypotheekWaarde() As Double()
        Get
            Return _MeanHypotheekWaarde
        End Get
    End Property

    ReadOnly Property MinAflossingPerMaand() As Double()
        Get
            Return _MinAflossingPerMaand
        End Get
    End Property

    ReadOnly Property MaxAflossingPerMaand() As Double()
        Get
            Return _MaxAflossingPerMaand
        End Get
    End Property

    ReadOnly Property MeanAflossingPerMaand() As Double()
        Get
            Return _MeanAflossingPerMaand
        End Get
    End Property

    ReadOnly Property MinRentePerMaand() As Double()
        Get
            Return _MinRentePerMaand
        End Get
    End Property

    ReadOnly Property MaxRentePerMaand() As Double()
        Get
            Return _MaxRentePerMaand
        End Get
    End Property

    ReadOnly Property MeanRentePerMaand() As Double()
        Get
            Return _MeanRentePerMaand
        End Get
    End Property

    Property Simulations As List(Of HypotheekObject)
        Get
            Return _simulations
        End Get
        Set(value As List(Of HypotheekObject))
            _simulations = value
        End Set
    End Property

    ReadOnly Property MinTotaalRente As Double
        Get
            Return _minTotaalRente
        End Get
    End Property

    ReadOnly Property MaxTotaalRente As Double
        Get
            Return _maxTotaalRente
        End Get
    End Property

    ReadOnly Property MeanTotaalRente As Double
        Get
            Return _meanTotaalRente
        End Get
    End Property


    ReadOnly Property MinMaandBedrag As Double
        Get
            Return _minPerMaand
        End Get
    End Property

    ReadOnly Property MaxMaandBedrag As Double
        Get
            Return _maxPerMaand
        End Get
    End Property

End Class
