Imports SchedulerDummy.ResizableComponent

''' <summary>
''' A block (ResizableComponent) is one period: its width is its term, one unit a year.
''' </summary>
Public Class BlockTests

    <Fact>
    Public Sub TheWidthIsTheTermInWholeYears()
        Using block As New ResizableComponent
            block.SetLooptijdJaar(10)
            Assert.Equal(220, block.Width)

            ' A width part-way into a unit counts down.
            block.Width = 130
            ' Width is set directly here, and the test calls RefreshLooks before it expects the
            ' term and the label to follow the new width.
            block.RefreshLooks()
            Assert.Equal(5, block.GetLooptijdJaar())
            Assert.Equal("5 j", block.LabelCurrentLength.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingTheRightEdgeChangesTheTermWithinOneToThirtyYears()
        Using block As New ResizableComponent
            Dim edge As ControlEdge = block.RightEdge
            ' Raise calls the edge's protected mouse handlers, so no real pointer is needed; the
            ' arguments are button, clicks, X, Y and wheel delta, and only X and the button vary.
            Raise(edge, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 3, 10, 0))
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 45, 10, 0))
            Assert.Equal(7, block.GetLooptijdJaar())
            Assert.Equal("7 j", block.LabelCurrentLength.Text)

            ' From 7 years, X -100 is expected to give 2, then -20 gives 1, and a second -20 keeps
            ' 1, the lower bound.
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, -100, 10, 0))
            Assert.Equal(2, block.GetLooptijdJaar())
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, -20, 10, 0))
            Assert.Equal(1, block.GetLooptijdJaar())
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, -20, 10, 0))
            Assert.Equal(1, block.GetLooptijdJaar())
            ' The test expects X 700 from one year to leave the term at 1 and X 580 to reach 30,
            ' the upper bound.
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 700, 10, 0))
            Assert.Equal(1, block.GetLooptijdJaar())
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 580, 10, 0))
            Assert.Equal(30, block.GetLooptijdJaar())

            ' After the button is released, moving no longer resizes.
            Raise(edge, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 580, 10, 0))
            ' The move after release carries MouseButtons.None, as a real pointer move without a
            ' pressed button does.
            Raise(edge, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, -200, 10, 0))
            Assert.Equal(30, block.GetLooptijdJaar())
        End Using
    End Sub

    <Fact>
    Public Sub ASelectedBlockIsTenthDarkerAndGetsItsColourBack()
        Using block As New ResizableComponent
            block.SetHypotheekType(HypotheekType.Lineair)
            Dim colour As Color = block.BackColor
            block.AddSelection()
            ' Color keeps whole 0-255 channels, so the darker colour's brightness and hue can
            ' match only up to rounding: two decimals for brightness, whole degrees for hue.
            Assert.Equal(colour.GetBrightness() - 0.1, block.BackColor.GetBrightness(), 2)
            Assert.Equal(colour.GetHue(), block.BackColor.GetHue(), 0)
            Assert.Equal(block.BackColor, block.RightEdge.BackColor)
            block.RemoveSelection()
            ' Color equality also compares how a colour was made, so this expects the very colour
            ' from before, and LightPink below expects the named colour, not only its ARGB value.
            Assert.Equal(colour, block.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ShortBlocksGetAbbreviatedLabels()
        Using block As New ResizableComponent
            block.SetHypotheekType(HypotheekType.Aflossingsvrij)
            block.SetRenteType(HypotheekRenteType.Variabel)
            block.SetRente(0.031)
            Assert.Equal(Color.LightPink, block.BackColor)
            Assert.Equal("Aflossingsvrij", block.LabelHypotheekType.Text)
            Assert.Equal("Variabel", block.LabelRenteType.Text)
            ' The expected text is built the same way as a number joined to "%", so the conversion
            ' and decimal separator match whatever the culture gives.
            Assert.Equal((0.031 * 100) & "%", block.LabelRente.Text)

            block.SetLooptijdJaar(2)
            ' At 2 years the labels are expected to switch to their short forms.
            Assert.Equal("Afl.", block.LabelHypotheekType.Text)
            Assert.Equal("Var.", block.LabelRenteType.Text)
        End Using
    End Sub

End Class
