Imports SchedulerDummy.Statistics

Public Class RentePrognose

  Sub New()
  End Sub

  ''' <summary>
  ''' c = 0 makes r ^ c equal to 1, so the shock does not depend on the rate and rates can turn
  ''' negative.
  ''' </summary>
  Function Vasicek(initialInterest As Double, stepSize As Double, longTermMean As Double, speedOfReversion As Double, instantaneousVolatility As Double, numSamples As Integer) As Double()
    Dim interestScalingParam As Double = 0
    Return OneParameterModel(initialInterest, stepSize, longTermMean, speedOfReversion, instantaneousVolatility, interestScalingParam, numSamples)
  End Function

  ''' <summary>
  ''' c = 0.5 scales the shock with the square root of the rate. A negative rate raised to 0.5 is
  ''' NaN, and every later sample becomes NaN too.
  ''' </summary>
  Function CIR(initialInterest As Double, stepSize As Double, longTermMean As Double, speedOfReversion As Double, instantaneousVolatility As Double, numSamples As Integer) As Double()
    Dim interestScalingParam As Double = 0.5
    Return OneParameterModel(initialInterest, stepSize, longTermMean, speedOfReversion, instantaneousVolatility, interestScalingParam, numSamples)
  End Function

  ''' <summary>
  ''' Euler step per sample. Example: r = 0.03, b = 0.04, a = 0.1, dt = 1/12 and s = 0 give about
  ''' 0.030083. numSamples must be at least 1.
  ''' </summary>
  Function OneParameterModel(initialInterest As Double, stepSize As Double, longTermMean As Double, speedOfReversion As Double, instantaneousVolatility As Double, interestScalingParam As Double, numSamples As Integer)
    'General form: dr = a * (b - r) * dt + r^c * s * sqrt(dt)
    Dim samples As Double() = N(0, 1, numSamples)
    Dim instantaneousInterests(numSamples - 1) As Double
    Dim dt As Double = stepSize
    Dim b As Double = longTermMean
    Dim a As Double = speedOfReversion
    Dim s As Double = instantaneousVolatility

    If numSamples > 1 Then
      instantaneousInterests(0) = initialInterest

      For i As Integer = 1 To instantaneousInterests.Length - 1
        instantaneousInterests(i) = instantaneousInterests(i - 1) + a * (b - instantaneousInterests(i - 1)) * dt +
          s * instantaneousInterests(i - 1) ^ interestScalingParam * Math.Sqrt(dt) * samples(i)
      Next
    Else
      instantaneousInterests(0) = initialInterest
    End If

    Return instantaneousInterests

  End Function

  ''' <summary>
  ''' Returns num + 1 values. Each stretch between neighbouring sorted boundaries gets one value,
  ''' and a shared boundary keeps the later stretch's value because it is written again.
  ''' </summary>
  Function NJumps(m As Double, s As Double, numjumps As Integer, num As Integer)
    Dim numbers(num) As Double
    Dim jumpIndex As New List(Of Integer)
    Dim cNumber As Double
    Randomize()

    For i As Integer = 0 To numjumps - 1
      jumpIndex.Add(U(1, num))
    Next
    jumpIndex.Add(0) : jumpIndex.Add(num) : jumpIndex.Sort()

    For i As Integer = 1 To jumpIndex.Count - 1
      cNumber = N(m, s)
      For j As Integer = jumpIndex(i - 1) To jumpIndex(i)
        numbers(j) = cNumber
      Next
    Next

    Return numbers

  End Function

  ''' <summary>
  ''' Same layout as NJumps, with each value from U(a, b).
  ''' </summary>
  Function UJumps(a As Double, b As Double, numjumps As Integer, num As Integer)
    Dim numbers(num) As Double
    Dim jumpIndex As New List(Of Integer)
    Dim cNumber As Double
    Randomize()

    For i As Integer = 0 To numjumps - 1
      jumpIndex.Add(U(1, num))
    Next
    jumpIndex.Add(0) : jumpIndex.Add(num) : jumpIndex.Sort()

    For i As Integer = 1 To jumpIndex.Count - 1
      cNumber = U(a, b)
      For j As Integer = jumpIndex(i - 1) To jumpIndex(i)
        numbers(j) = cNumber
      Next
    Next

    Return numbers

  End Function

  Function Brownian(r0 As Double, s As Double, num As Integer, Optional AllowSubZero As Boolean = True)
    'Return a simple brownian motion for rt = r(t-1) * (1 +- s)
    'The argument AllowSubZero forces the brownian motion to be strictly > 0
    'If the AllowZero option is True, the brownian motion can reach 0.
    Dim rt(num - 1) As Double
    Randomize()
    rt(0) = r0

    For i As Integer = 1 To num - 1
      rt(i) = AddBrownianSample(rt(i - 1), s, AllowSubZero)
    Next

    Return rt
  End Function

  Function Brownian(r0 As Double, s() As Double, num As Integer, Optional AllowSubZero As Boolean = True)
    'Return a simple brownian motion for rt = r(t-1) * (1 +- s)
    'The argument AllowSubZero forces the brownian motion to be strictly > 0
    'If the AllowZero option is True, the brownian motion can reach 0.
    Dim rt(num - 1) As Double
    Randomize()
    rt(0) = r0

    For i As Integer = 1 To num - 1
      rt(i) = AddBrownianSample(rt(i - 1), s(i), AllowSubZero)
    Next

    Return rt
  End Function

  Private Function AddBrownianSample(ri As Double, s As Double, Optional AllowSubZero As Boolean = True)
    'Returns a sample for a single brownian time step
    'Given the current state of the brownian motion ri and the shift s
    'The sample is calculated as ri(t+1) = ri(t) +- s
    'So the plus or min operation is probabalistic
    Dim newri As Double = 0

    ' Only False retries, and a result of exactly 0 is also retried.
    If AllowSubZero = False Then
      Do Until newri > 0
        newri = ri + s * U(-1, 1)
      Loop
    Else
      newri = ri + s * U(-1, 1)
    End If

    Return newri

  End Function

  ''' <summary>
  ''' Scales r1 by the same relative step as r360. Example: r1 = 0.02 with r360 going from 0.04 to
  ''' 0.05 gives 0.025. Entries of r360 must be nonzero.
  ''' </summary>
  Function ShortTermFromLongTerm(r1 As Double, r360() As Double) As Double()
    'Function to return the r1(t) from the given r360(t)
    'same size array as r360
    Dim r1t(r360.Length - 1) As Double
    r1t(0) = r1
    For i As Integer = 1 To UBound(r360, 1)
      r1t(i) = r1t(i - 1) * r360(i) / (r360(i - 1))
    Next

    Return r1t

  End Function

  ''' <summary>
  ''' tau must be nonzero and t1 must differ from t2, or the denominator is 0.
  ''' </summary>
  Function Yield(t1 As Double, r1 As Double, t2 As Double, r2 As Double, tau As Double, t As Double) As Double
    Dim a As Double = (r2 - r1) / (Math.Exp(-1 * t1 / tau) - Math.Exp(-1 * t2 / tau))
    Return 1 / 2 * (r1 + r2 - (2.0# - (Math.Exp(-1 * t1 / tau) + Math.Exp(-1 * t2 / tau))) * a) + a * Math.Exp(-1 * t / tau)
  End Function

End Class
