''' <summary>
''' Builds one month-by-month mortgage schedule by running a list of HypotheekPeriode objects in
''' order, each starting from the balance the previous one ended with. TotaleLooptijd is the sum of
''' the periods' Looptijd. The list constructor and AddPeriode recompute it, but assigning Periodes
''' directly does not, so periods should be added that way before Calculate runs. Calculate sizes
''' each result array to TotaleLooptijd + 1: index 0 holds StartSom with zero interest and
''' repayment, and each period's months are copied in behind it.
''' </summary>
Public Class HypotheekObject
    'This represents the entire mortgage and timeline
    'It contains different Periods


    Private _periodes As List(Of HypotheekPeriode)
    Private _totaleLoopTijd As Integer
    Private _startsom As Double

    Private _totaalbedrag() As Double
    Private _rentePerMaand() As Double
    Private _aflossingPerMaand() As Double
    Private _periodeMaanden() As Integer

    Public Sub New()
        _periodes = New List(Of HypotheekPeriode)
        _startsom = 0
    End Sub

    Public Sub New(StartSom As Double, Periodes As List(Of HypotheekPeriode))
        Me.Periodes = Periodes
        updateTotaleLooptijd()
        Me.StartSom = StartSom
    End Sub

    Property Periodes As List(Of HypotheekPeriode)
        Get
            Return _periodes
        End Get
        Set(value As List(Of HypotheekPeriode))
            _periodes = value
        End Set
    End Property

    ReadOnly Property TotaleLooptijd As Integer
        Get
            Return _totaleLoopTijd
        End Get
    End Property

    Private Sub updateTotaleLooptijd()
        Dim looptijd As Integer = 0
        For Each p As HypotheekPeriode In Periodes
            looptijd += p.Looptijd
        Next
        _totaleLoopTijd = looptijd
    End Sub

    Property StartSom As Double
        Get
            Return _startsom
        End Get
        Set(value As Double)
            _startsom = value
        End Set
    End Property

    Sub AddPeriode(p As HypotheekPeriode)
        _periodes.Add(p)
        updateTotaleLooptijd()
    End Sub

    ReadOnly Property TotaalBedrag As Double()
        Get
            Return _totaalbedrag
        End Get
    End Property

    ReadOnly Property RentePerMaand As Double()
        Get
            Return _rentePerMaand
        End Get
    End Property

    ReadOnly Property AflossingPerMaand As Double()
        Get
            Return _aflossingPerMaand
        End Get
    End Property

    ReadOnly Property PeriodeMaanden As Integer()
        Get
            Return _periodeMaanden
        End Get
    End Property

    Sub Calculate()
        Dim periodeCount As Integer = 0
        Dim currentStartSom As Double = StartSom

        ' ReDim takes an upper bound, so each array gets TotaleLooptijd + 1 entries; a 360-month
        ' loan gives 361 entries, indices 0 to 360.
        ReDim _totaalbedrag(_totaleLoopTijd)
        ReDim _rentePerMaand(_totaleLoopTijd)
        ReDim _aflossingPerMaand(_totaleLoopTijd)
        ReDim _periodeMaanden(_totaleLoopTijd)

        For i As Integer = 0 To _totaleLoopTijd
            _periodeMaanden(i) = i
        Next

        _totaalbedrag(0) = currentStartSom
        _rentePerMaand(0) = 0
        _aflossingPerMaand(0) = 0

        Dim index As Integer = 1

        For Each p As HypotheekPeriode In Periodes
            ' Example: periods of 120 and 240 months (total 360) get 360 and 240, because
            ' periodeCount is increased only after this assignment.
            p.PeriodesTotEinde = _totaleLoopTijd - periodeCount 'Determine the number of periods until the end of the mortgage 
            periodeCount += p.Looptijd
            p.StartSomPeriode = currentStartSom
            p.Calculate()
            ' The next period starts from this period's last balance, so the order of the Periodes
            ' list sets the chain.
            currentStartSom = p.SomAanEindePeriode
            For i As Integer = 0 To p.Looptijd - 1
                _totaalbedrag(index + i) = p.Restbedrag(i)
                _rentePerMaand(index + i) = p.RentePerMaand(i)
                _aflossingPerMaand(index + i) = p.AflossingPerMaand(i)
            Next
            index += p.Looptijd
        Next
    End Sub

End Class
