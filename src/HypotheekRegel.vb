''' <summary>
''' A rate reduction: once the loan-to-value fraction is at or below Ratio, the yearly rate Rente
''' applies, so Ratio 0.8 with Rente 0.0188 means 1.88% from 80% of the home's value.
''' </summary>
Public Class HypotheekRegel
    Public Property Ratio As Double
    Public Property Rente As Decimal
End Class
