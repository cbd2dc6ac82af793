' Shows one mortgage part as a coloured block whose pixel width encodes its term: the width is
' (years + 1) times UnitWidth, and CalculateLooptijd reads the years back from the width, so the
' width is what holds the term. The setters for mortgage type, rate, rate kind and simulation flag
' each store their value and call RefreshLooks, which rewrites the labels. Dragging the RightEdge
' strip with the left button grows or shrinks the block in whole units. Selecting the block
' darkens the base colour kept in currentColor, and deselecting restores that colour. A list of
' ratio-and-rate rows can be copied in and read back sorted.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class ResizableComponent
    ''' <summary>
    ''' Pixels per unit. Each year of term is one unit, plus one extra unit that the term formula
    ''' subtracts again.
    ''' </summary>
    Dim UnitWidth As Integer
    ''' <summary>
    ''' Drag limits in units. SetMinUnits and SetMaxUnits both keep their value at 1 or more.
    ''' </summary>
    Dim MinUnits, MaxUnits As Integer
    ''' <summary>
    ''' True only while the left button is held down on RightEdge.
    ''' </summary>
    Dim ResizeMe As Boolean
    Dim CurrentWidth As Integer
    Dim SelectedMe As Boolean
    ''' <summary>
    ''' Unshaded colour of the mortgage type, used to undo selection shading.
    ''' </summary>
    Dim currentColor As Color

    Enum HypotheekType
        Annuitair = 0
        Lineair = 1
        Aflossingsvrij = 2
    End Enum
    Private Hypotheek As HypotheekType

    Private LooptijdJaar As Integer
    Private LooptijdMaand As Integer

    Private Rente As Double
    Private Maandrente As Double
    Enum HypotheekRenteType
        Vast = 0
        Variabel = 1
    End Enum
    Private RenteType As HypotheekRenteType
    Private SimuleerStartRente As Boolean

    Private isFirst As Boolean

    Private HypotheekRegels As New List(Of HypotheekRegel)
    Public Sub AddHypotheekRegel(ByVal r As HypotheekRegel)
        HypotheekRegels.Add(r)
    End Sub
    Public Sub AddHypotheekRegel(ByVal ratio As Double, ByVal rente As Double)
        HypotheekRegels.Add(
            New HypotheekRegel With {.Ratio = ratio, .Rente = rente}
            )
    End Sub
    ''' <summary>
    ''' Sorts the stored list in place, ascending by Ratio, then reverses it, so the caller gets the
    ''' same list object ordered from largest Ratio down. For example, ratios 0.2, 0.5, 0.3 come
    ''' back as 0.5, 0.3, 0.2.
    ''' </summary>
    Public Function GetHypotheekRegels() As List(Of HypotheekRegel)
        HypotheekRegels.Sort(
            Function(x, y) x.Ratio.CompareTo(y.Ratio)
            )
        HypotheekRegels.Reverse()

        Return HypotheekRegels

    End Function

    ''' <summary>
    ''' Each row is copied into a new HypotheekRegel, so later edits to the caller's rows leave this
    ''' list alone; r must not be Nothing.
    ''' </summary>
    Public Sub SetHypotheekRegels(ByVal r As List(Of HypotheekRegel))
        HypotheekRegels = Nothing
        HypotheekRegels = New List(Of HypotheekRegel)

        For Each regel In r
            HypotheekRegels.Add(
                New HypotheekRegel With {.Ratio = regel.Ratio, .Rente = regel.Rente}
                )
        Next
    End Sub

    Private _IsResizable As Boolean
    ''' <summary>
    ''' The drag handlers hang on RightEdge's mouse events, so disabling the strip turns resizing
    ''' off.
    ''' </summary>
    Public Property IsResizable As Boolean
        Set(ByVal v As Boolean)
            _IsResizable = v

            If _IsResizable = True Then
                RightEdge.Enabled = True
            Else
                RightEdge.Enabled = False
            End If
        End Set
        Get
            Return _IsResizable
        End Get
    End Property
    Public ReadOnly Property HasHypotheekRegels As Boolean
        Get
            If HypotheekRegels.Count > 0 Then
                Return True
            End If
            Return False
        End Get
    End Property
    Public Sub SetIsFirst(v As Boolean)
        isFirst = v
    End Sub
    Public Function GetIsFirst() As Boolean
        Return isFirst
    End Function
    Public Sub SetSimuleerStartRente(v As Boolean)
        SimuleerStartRente = v
        RefreshLooks()
    End Sub
    Public Function GetSimuleerStartRente() As Boolean
        Return SimuleerStartRente
    End Function
    Public Sub SetRenteType(t As HypotheekRenteType)
        RenteType = t
        RefreshLooks()
    End Sub
    Public Function GetRenteType() As HypotheekRenteType
        Return RenteType
    End Function
    ''' <summary>
    ''' For example, 5 years at UnitWidth 20 gives width 120, and CalculateLooptijd later reads back
    ''' 120 / 20 - 1 = 5.
    ''' </summary>
    Public Sub SetLooptijdJaar(j As Integer)
        LooptijdJaar = j
        LooptijdMaand = LooptijdJaar * 12

        Me.Width = (LooptijdJaar + 1) * UnitWidth

        ' Refresh repaints first, and DrawSelectBox then reapplies the shaded colour so a selected
        ' block stays marked.
        If SelectedMe Then
            Me.Refresh()
            DrawSelectBox()
        Else
            Me.Refresh()
        End If

        RefreshLooks()
    End Sub
    Public Function GetLooptijdJaar() As Integer
        Return LooptijdJaar
    End Function

    Public Sub SetRente(r As Double)
        Rente = r
        ' Converts the annual rate to a compounded monthly one. For example, 5% gives 1.05^(1/12)
        ' - 1 ≈ 0.004074, and twelve such months compound back to 5% rather than to 5/12 per
        ' month.
        Maandrente = (1 + r) ^ (1 / 12) - 1

        RefreshLooks()
    End Sub

    Public Function GetRente() As Double
        Return Rente
    End Function

    Public Sub SetHypotheekType(h As HypotheekType)
        Hypotheek = h

        ' Any other value leaves BackColor unchanged.
        Select Case Hypotheek
            Case HypotheekType.Annuitair
                Me.BackColor = Color.AliceBlue
            Case HypotheekType.Lineair
                Me.BackColor = Color.PeachPuff
            Case HypotheekType.Aflossingsvrij
                Me.BackColor = Color.LightPink
        End Select

        ' The strip takes the block colour so it blends in, and currentColor keeps this unshaded
        ' colour for RemoveSelection and deselection.
        RightEdge.BackColor = Me.BackColor
        currentColor = Me.BackColor
        RefreshLooks()
    End Sub

    Public Function GetHypotheekType() As HypotheekType
        Return Hypotheek
    End Function

    Public Sub SetUnitWidth(w As Integer)
        UnitWidth = w
    End Sub

    Public Function GetUnitWidth() As Integer
        Return UnitWidth
    End Function

    Public Sub SetMinUnits(u As Integer)
        ' Any value of 1 or below becomes 1.
        If u > 1 Then
            MinUnits = u
        Else
            MinUnits = 1
        End If
    End Sub
    Public Function GetMinUnits() As Integer
        Return MinUnits
    End Function
    Public Sub SetMaxUnits(u As Integer)
        If u >= 1 Then
            MaxUnits = u
        Else
            MaxUnits = 1
        End If
    End Sub

    Public Sub New()
        'This call is required by the designer
        InitializeComponent()
        'Add any initialization code after the InitializeComponent() call

        UnitWidth = 20
        ' UnitWidth is set before the other setters because RefreshTexts and SetLooptijdJaar
        ' divide or multiply by it.
        SetUnitWidth(20)
        SetMinUnits(2)
        SetMaxUnits(30)

        SetHypotheekType(HypotheekType.Annuitair)
        SetRente(5 / 100)
        SetRenteType(HypotheekRenteType.Vast)
        SetSimuleerStartRente(False)
        SetIsFirst(False)

        SetLooptijdJaar(5)
        CalculateLooptijd()

        ' The strip is placed only after SetLooptijdJaar has fixed the width, so it starts flush
        ' with the right side.
        With RightEdge
            .Width = 7
            .Height = Me.Height

            .Location = New Point(Me.Width - .Width, 0)

        End With

        CurrentWidth = Me.Width

        SelectedMe = False

        IsResizable = True
        RefreshLooks()

    End Sub

    Private Sub ResizableComponent_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub RefreshLooks()
        RefreshTexts()
        DrawEdge()
    End Sub

    Private Sub CalculateLooptijd()
        ' Int floors the quotient. For example, width 130 at unit 20 gives 6.5, floored to 6,
        ' which is 5 years.
        LooptijdJaar = Int(Me.Width / UnitWidth) - 1
        LooptijdMaand = LooptijdJaar * 12
    End Sub

    Private Sub RefreshTexts()
        CalculateLooptijd()

        LabelCurrentLength.Text = LooptijdJaar & " j"

        ' Blocks of 4 units or more (80 pixels at 20) show full names; narrower blocks get
        ' abbreviations.
        If Int(Me.Width / UnitWidth) >= 4 Then
            Select Case Hypotheek
                Case HypotheekType.Annuitair
                    LabelHypotheekType.Text = "Annuitair"
                Case HypotheekType.Lineair
                    LabelHypotheekType.Text = "Lineair"
                Case HypotheekType.Aflossingsvrij
                    LabelHypotheekType.Text = "Aflossingsvrij"
            End Select

            Select Case RenteType
                Case HypotheekRenteType.Vast
                    LabelRenteType.Text = "Vast"
                Case HypotheekRenteType.Variabel
                    LabelRenteType.Text = "Variabel"
            End Select
        Else
            Select Case Hypotheek
                Case HypotheekType.Annuitair
                    LabelHypotheekType.Text = "Ann."
                Case HypotheekType.Lineair
                    LabelHypotheekType.Text = "Lin."
                Case HypotheekType.Aflossingsvrij
                    LabelHypotheekType.Text = "Afl."
            End Select

            Select Case RenteType
                Case HypotheekRenteType.Vast
                    LabelRenteType.Text = "Vast"
                Case HypotheekRenteType.Variabel
                    LabelRenteType.Text = "Var."
            End Select
        End If

        If Not SimuleerStartRente Then
            ' Rente is stored as a fraction, so 0.05 is shown as a percentage.
            LabelRente.Text = (Rente * 100) & "%"
        Else
            LabelRente.Text = "Sim."
        End If
    End Sub

    Private Sub ResizableComponent_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' The cursor is chosen once on entering: within 25 pixels of the right side it is the
        ' horizontal resize cursor, elsewhere a hand.
        If MousePosition.X > Me.PointToScreen(Point.Empty).X + Me.Width - 25 And MousePosition.X <= Me.PointToScreen(Point.Empty).X + Me.Width Then
            Me.Cursor = Cursors.SizeWE
        Else
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub ResizableComponent_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RightEdge_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RightEdge.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ResizeMe = True
        End If
    End Sub

    Private Sub RightEdge_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RightEdge.MouseUp
        ResizeMe = False
    End Sub

    Private Sub RightEdge_MouseMove(sender As Object, e As MouseEventArgs) Handles RightEdge.MouseMove
        Me.SuspendLayout()

        If ResizeMe Then
            ' e.X is relative to RightEdge, and Int floors, so the step is a whole number of units
            ' in either direction. For example, at unit 20, e.X = 45 gives +40 and e.X = -5 gives
            ' -20.
            Dim dW As Integer = Int(e.X / UnitWidth) * UnitWidth

            ' With the defaults, the new width must stay between 2 and 31 units, which is 1 to 30
            ' years.
            If Me.Width + dW >= MinUnits * UnitWidth And Me.Width + dW <= (MaxUnits + 1) * UnitWidth And Not dW = CurrentWidth Then
                Me.Width += dW
                CurrentWidth = Me.Width

                RefreshTexts()
                Me.Refresh()
            End If
        End If
        Me.ResumeLayout()
    End Sub

    Private Sub DrawSelectBox()
        Dim g As Graphics = Me.CreateGraphics
        g.Dispose()
        ' The tint starts from the base colour, so a block that is already selected gets no darker.
        Me.BackColor = currentColor
        ' The lightness is lowered by 0.1 from the base colour.
        Dim clr As ColorConversion.RGB = EdgeShade(0.1)

        Me.BackColor = Color.FromArgb(clr.R, clr.G, clr.B)

        RightEdge.BackColor = Me.BackColor

        DrawEdge()
    End Sub
    Private Sub DrawEdge()
        Dim g As Graphics = Me.CreateGraphics
        g.Dispose()
        Dim clr As ColorConversion.RGB = EdgeShade(0.3)

    End Sub

    Private Sub ResizableComponent_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        ' A click only toggles the flag. Just the deselecting click changes colour here.
        SelectedMe = Not SelectedMe

        If Not SelectedMe Then
            Me.BackColor = currentColor
            RightEdge.BackColor = currentColor
        End If

    End Sub

    ''' <summary>
    ''' The shade is taken from the current BackColor. RemoveSelection undoes it by restoring
    ''' currentColor.
    ''' </summary>
    Public Sub AddSelection()
        SelectedMe = True
        Dim clr As ColorConversion.RGB = EdgeShade(0.1)

        Me.BackColor = Color.FromArgb(clr.R, clr.G, clr.B)

        RightEdge.BackColor = Me.BackColor
    End Sub

    Public Sub RemoveSelection()
        SelectedMe = False

        Me.BackColor = currentColor
        RightEdge.BackColor = currentColor
    End Sub

    ''' <summary>
    ''' Takes hue, saturation and brightness from BackColor, lowers the lightness by shade and
    ''' clamps it at 0. For example, lightness 0.9 with shade 0.1 becomes 0.8 before
    ''' ColorConversion.HSLToRGB turns it back into RGB.
    ''' </summary>
    Private Function EdgeShade(Optional shade As Double = 0.05) As ColorConversion.RGB
        Dim hsl As ColorConversion.HSL

        Dim newH, newL, newS As Single

        With Me.BackColor
            newH = .GetHue
            newS = .GetSaturation
            newL = .GetBrightness
        End With

        hsl.H = newH
        hsl.S = newS
        hsl.L = newL

        newL = newL - (shade)

        If newL < 0 Then newL = 0

        hsl.L = newL

        Return ColorConversion.HSLToRGB(hsl)
    End Function
End Class
