''' <summary>
''' HSL as Color gives it: H in degrees (GetHue), S and L from 0 to 1 (GetSaturation and
''' GetBrightness).
''' </summary>
Public Module ColorConversion

    Public Structure RGB
        Public R As Integer
        Public G As Integer
        Public B As Integer
    End Structure

    Public Structure HSL
        Public H As Double
        Public S As Double
        Public L As Double
    End Structure

    Public Function HSLToRGB(hsl As HSL) As RGB
        ' c is the chroma: 1 for S 1 and L 0.5, falling to 0 as L nears 0 or 1.
        Dim c As Double = (1 - Math.Abs(2 * hsl.L - 1)) * hsl.S
        ' h counts sixths of the hue circle, so H 150 gives 2.5 and Case 2; a negative H stays
        ' negative after Mod, floors below 0 and takes Case Else.
        Dim h As Double = (hsl.H Mod 360) / 60
        Dim x As Double = c * (1 - Math.Abs(h Mod 2 - 1))
        ' m lifts all three channels alike so that their mean brightness matches L.
        Dim m As Double = hsl.L - c / 2
        Dim r, g, b As Double

        Select Case Math.Floor(h)
            Case 0 : r = c : g = x : b = 0
            Case 1 : r = x : g = c : b = 0
            Case 2 : r = 0 : g = c : b = x
            Case 3 : r = 0 : g = x : b = c
            Case 4 : r = x : g = 0 : b = c
            Case Else : r = c : g = 0 : b = x
        End Select

        Return New RGB With {
            .R = CInt(Math.Round((r + m) * 255)),
            .G = CInt(Math.Round((g + m) * 255)),
            .B = CInt(Math.Round((b + m) * 255))
        }
    End Function

End Module
