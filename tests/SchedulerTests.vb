Imports System.Globalization
Imports System.Threading
Imports SchedulerDummy.ResizableComponent

''' <summary>
''' The main window's jobs, run through its own menus, buttons and handlers.
''' </summary>
Public Class SchedulerTests

    ''' <summary>
    ''' Shared default settings object. A test that changes it, such as the NumSims change below,
    ''' restores the old value in a Finally so that later tests see the defaults.
    ''' </summary>
    Private Shared ReadOnly Settings As SchedulerDummy.My.MySettings = SchedulerDummy.My.MySettings.Default

    ''' <summary>
    ''' Rows are the FlowLayoutPanels directly inside RowContainer, in display order. The returned
    ''' Control is narrowed implicitly, so a child that is not a panel would throw an
    ''' InvalidCastException here.
    ''' </summary>
    Private Shared Function RowAt(main As Scheduler, index As Integer) As FlowLayoutPanel
        Return main.RowContainer.Controls(index)
    End Function

    ''' <summary>
    ''' Cast throws if a row holds any control other than a ResizableComponent. ToList takes a
    ''' snapshot, so blocks added later need a fresh call.
    ''' </summary>
    Private Shared Function Blocks(row As FlowLayoutPanel) As List(Of ResizableComponent)
        Return row.Controls.Cast(Of ResizableComponent)().ToList()
    End Function

    ''' <summary>
    ''' A right click on a row opens its menu, whose items then act on that row.
    ''' </summary>
    Private Shared Sub OpenRowMenu(main As Scheduler, target As FlowLayoutPanel)
        ' The handler is called with the row as sender, just as the form's own wiring would call
        ' it, and that sender is what ties the menu items to this row.
        main.Row_MouseClick(target, RightClick())
        ' The menu is closed at once, and its items are then clicked through PerformClick. The
        ' tests rely on the row chosen by the click still being in effect after the close.
        main.ContextMenuRow.Close()
    End Sub

    Private Shared Sub OpenBlockMenu(main As Scheduler, target As ResizableComponent)
        ' The right click also highlights the block, and closing the menu restores its colour, as
        ' the block menu test checks.
        main.Block_MouseClick(target, RightClick())
        main.ContextMenuBlock.Close()
    End Sub

    <Fact>
    Public Sub StartShowsTheExampleMortgageAndTheCurrentRates()
        Using main As Scheduler = StartScheduler()
            Assert.NotNull(main.Icon)
            ' A fresh window holds exactly one row with one block: the example mortgage at rate
            ' 0.023 with four HypotheekRegels.
            Assert.Equal(1, main.RowContainer.Controls.Count)
            Dim block As ResizableComponent = RowAt(main, 0).Controls(0)
            Assert.Equal(0.023, block.GetRente())
            Assert.Equal(4, block.GetHypotheekRegels().Count)
            Assert.True(block.GetIsFirst())
            Assert.Equal(Settings.FixedInterest.ToString(), main.TextBoxDertigVastRente.Text)
            Assert.Equal(Settings.VarInterest.ToString(), main.TextBoxVariabeleRente.Text)
            ' Bereken starts disabled because the next test shows it also needs both amount boxes
            ' filled, not only the two rate boxes that the settings fill.
            Assert.False(main.ButtonBereken.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AmountsShowDigitsAsCurrencyAndBerekenWaitsForEveryField()
        ' Currency formatting follows the thread culture. The test forces nl-NL (comma decimals,
        ' dot grouping, euro sign) and puts the caller's culture back in Finally.
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        Try
            Using main As Scheduler = StartScheduler()
                main.TextBoxDertigVastRente.Text = "2,5"
                main.TextBoxVariabeleRente.Text = "1,5"
                ' Non-digits are dropped as the text changes, so "1234567x" keeps 1234567 and
                ' shows it with Dutch grouping and no decimals.
                main.TextBoxHypotheekSom.Text = "1234567x"
                Assert.Equal("€ 1.234.567", main.TextBoxHypotheekSom.Text)

                ' CopyDown copies the mortgage amount into the home value box. With both rates and
                ' both amounts filled, Bereken is enabled.
                main.ButtonCopyDown.PerformClick()
                Assert.Equal("€ 1.234.567", main.TextBoxWaardeWoning.Text)
                Assert.True(main.ButtonBereken.Enabled)

                ' Emptying a rate disables it, as soon as the text changes.
                main.TextBoxVariabeleRente.Text = ""
                Assert.False(main.ButtonBereken.Enabled)
                main.TextBoxVariabeleRente.Text = "1,5"
                Assert.True(main.ButtonBereken.Enabled)

                ' So does an empty amount: the box keeps only the symbol.
                main.TextBoxHypotheekSom.Text = ""
                Assert.Equal("€ ", main.TextBoxHypotheekSom.Text)
                Assert.False(main.ButtonBereken.Enabled)
                ' Any non-empty amount counts as filled, so even 25 re-enables Bereken.
                main.TextBoxHypotheekSom.Text = "25"
                Assert.True(main.ButtonBereken.Enabled)
                ' CopyUp copies the home value back up and overwrites the 25, so both boxes hold
                ' the same amount again.
                main.ButtonCopyUp.PerformClick()
                Assert.Equal("€ 1.234.567", main.TextBoxHypotheekSom.Text)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub MortgageRowsAreAddedDuplicatedDeletedAndHighlighted()
        Using main As Scheduler = StartScheduler()
            ' Adds a new row at the end of RowContainer with a single block.
            main.VoegHypotheekToeToolStripMenuItem.PerformClick()
            Dim second As FlowLayoutPanel = RowAt(main, 1)
            Assert.Single(Blocks(second))

            OpenRowMenu(main, second)
            main.VoegHypotheekperiodeToeToolStripMenuItem.PerformClick()
            Dim periods = Blocks(second)
            ' The period added through the row menu comes after the existing block, and only the
            ' first block in a row reports GetIsFirst.
            Assert.Equal({True, False}, periods.Select(Function(b) b.GetIsFirst()))

            With periods(1)
                .SetHypotheekType(HypotheekType.Lineair)
                .SetRente(0.04)
                .SetRenteType(HypotheekRenteType.Variabel)
                .SetLooptijdJaar(12)
                .AddHypotheekRegel(0.7, 0.015)
            End With
            ' Duplicate acts on the row whose menu was opened last (the second row), and the copy
            ' is appended as a third row.
            main.DupliceerDezeHypotheekToolStripMenuItem.PerformClick()
            Assert.Equal(3, main.RowContainer.Controls.Count)
            Dim copy = Blocks(RowAt(main, 2))
            Assert.Equal(2, copy.Count)
            Assert.Equal(HypotheekType.Lineair, copy(1).GetHypotheekType())
            Assert.Equal(0.04, copy(1).GetRente())
            Assert.Equal(HypotheekRenteType.Variabel, copy(1).GetRenteType())
            Assert.Equal(12, copy(1).GetLooptijdJaar())
            ' The line's rate is a Decimal, so it is compared with a Decimal literal even though
            ' AddHypotheekRegel was given a Double.
            Assert.Equal(0.015D, copy(1).GetHypotheekRegels().Single().Rente)
            ' The copy holds its own line objects rather than shared ones, so editing one
            ' mortgage's lines cannot change the other's.
            Assert.NotSame(periods(1).GetHypotheekRegels().Single(), copy(1).GetHypotheekRegels().Single())

            ' The row menu is reopened on the copy so that Delete removes that row and not the
            ' second one.
            OpenRowMenu(main, RowAt(main, 2))
            main.VerwijderDezeHypotheekToolStripMenuItem.PerformClick()
            Assert.Equal(2, main.RowContainer.Controls.Count)

            ' Clicking a row highlights it alone; clicking it again clears the highlight.
            Dim first As FlowLayoutPanel = RowAt(main, 0)
            ' A single left click at (5, 5) turns this row LightSkyBlue and leaves every other row
            ' White.
            main.Row_MouseClick(first, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.Equal({Color.LightSkyBlue, Color.White}, main.RowContainer.Controls.Cast(Of Control).Select(Function(r) r.BackColor))
            main.Row_MouseClick(first, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.Equal(Color.White, first.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub TheBlockMenuSetsTermTypeAndRateTypeAndDuplicatesAndDeletesBlocks()
        Using main As Scheduler = StartScheduler()
            ' The amounts are filled first, so that Bereken's state later in the test depends only
            ' on the blocks.
            main.TextBoxHypotheekSom.Text = "200000"
            main.ButtonCopyDown.PerformClick()
            Dim row As FlowLayoutPanel = RowAt(main, 0)
            Dim block As ResizableComponent = row.Controls(0)
            ' The original colour is kept to check that the menu highlight is undone when the menu
            ' closes.
            Dim colour As Color = block.BackColor

            ' The block is highlighted while its menu is open.
            main.Block_MouseClick(block, RightClick())
            Assert.NotEqual(colour, block.BackColor)
            main.ContextMenuBlock.Close()
            Assert.Equal(colour, block.BackColor)

            ' The menu is already closed, yet these items still act on the block last
            ' right-clicked.
            main.JaarToolStripMenuItem20jaar.PerformClick()
            main.LineairToolStripMenuItem.PerformClick()
            main.VariabelToolStripMenuItem1.PerformClick()
            Assert.Equal(20, block.GetLooptijdJaar())
            Assert.Equal("20 j", block.LabelCurrentLength.Text)
            Assert.Equal("Lineair", block.LabelHypotheekType.Text)
            Assert.Equal("Variabel", block.LabelRenteType.Text)
            ' After these three choices the block is PeachPuff, the colour the test expects once
            ' the term, type and rate type are set.
            Assert.Equal(Color.PeachPuff, block.BackColor)

            ' The copy is inserted right after the original in the same row and takes over its
            ' term, type and number of lines.
            main.DupliceerToolStripMenuItem.PerformClick()
            Dim copy As ResizableComponent = row.Controls(1)
            Assert.Equal(HypotheekType.Lineair, copy.GetHypotheekType())
            Assert.Equal(20, copy.GetLooptijdJaar())
            Assert.Equal(block.GetHypotheekRegels().Count, copy.GetHypotheekRegels().Count)
            ' The copy is not first because the original is still ahead of it in the row.
            Assert.False(copy.GetIsFirst())

            ' Deleting the first block makes the copy the first.
            OpenBlockMenu(main, block)
            main.DeleteToolStripMenuItem.PerformClick()
            Assert.Same(copy, row.Controls.Cast(Of ResizableComponent).Single())
            Assert.True(copy.GetIsFirst())
            ' Bereken stays enabled as long as the row still has a block.
            Assert.True(main.ButtonBereken.Enabled)

            ' Deleting the last block leaves an empty mortgage, which Bereken can't calculate.
            OpenBlockMenu(main, copy)
            main.DeleteToolStripMenuItem.PerformClick()
            main.VoegHypotheekToeToolStripMenuItem.PerformClick()
            Assert.False(main.ButtonBereken.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MenusOpenTheEditSettingsAndAboutWindows()
        Using main As Scheduler = StartScheduler()
            Dim block As ResizableComponent = RowAt(main, 0).Controls(0)
            OpenBlockMenu(main, block)
            ' Answer takes a test for the window expected to open, an optional check on that
            ' window, and the action that opens it. The edit window opened through Wijzig is
            ' linked to the block whose menu was opened.
            Answer(Function(w) TypeOf w Is EditHypotheek,
                   Sub(w) Assert.Same(block, CType(w, EditHypotheek).LinkedBlock),
                   AddressOf main.WijzigToolStripMenuItem.PerformClick)
            ' A double click opens the same edit window without going through the menu.
            Answer(Function(w) TypeOf w Is EditHypotheek, Nothing,
                   Sub() main.Block_MouseDoubleClick(block, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
            Answer(Function(w) TypeOf w Is FormInstellingen, Nothing,
                   AddressOf main.InstellingenToolStripMenuItem.PerformClick)

            ' The About window opens without blocking, so it can be found in Application.OpenForms
            ' after the click, and the Using disposes it.
            main.OverDeHypotheekverkennerToolStripMenuItem.PerformClick()
            Using over As Over = Application.OpenForms.OfType(Of Over).Single()
                Assert.True(over.Visible)
                Assert.Equal("De Hypotheekverkenner", over.LabelTitel.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BerekenShowsTheResultsOfEachMortgage()
        ' The current count is saved because the setting is shared and changed below.
        Dim numSims As Integer = Settings.NumSims
        ' Fewer simulations than mortgages: each scenario still shows its own mortgage.
        Settings.NumSims = 1
        ' Finally puts NumSims back even if an assertion fails.
        Try
            Using main As Scheduler = StartScheduler()
                main.TextBoxHypotheekSom.Text = "200000"
                main.VoegHypotheekToeToolStripMenuItem.PerformClick()
                OpenRowMenu(main, RowAt(main, 1))
                main.VoegHypotheekperiodeToeToolStripMenuItem.PerformClick()
                Dim later As ResizableComponent = RowAt(main, 1).Controls(1)
                later.SetRenteType(HypotheekRenteType.Variabel)
                later.SetSimuleerStartRente(True)
                main.ButtonCopyDown.PerformClick()

                ' The checks run on the results window that Bereken opens, one entry per mortgage
                ' row.
                Answer(Function(w) TypeOf w Is GraphsOverview,
                    Sub(w)
                        Dim results As GraphsOverview = w
                        Assert.Equal(2, results.Results.Count)
                        Assert.Equal(2, results.ChartResults.Series.Count)
                        ' Column 1 of the summary grid gives the months per mortgage: 60 for the
                        ' single-block example and 120 for the row with two blocks.
                        Assert.Equal({60, 120}, results.DataGridViewSamenvatting.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(1).Value)))
                        Assert.Equal(1, results.ChartShortTerm.Series.Count)
                        ' Both the graph type and the scenario type start at their first choice.
                        Assert.Equal(0, results.ComboGraphType.SelectedIndex)
                        Assert.Equal(0, results.ComboScenarioType.SelectedIndex)
                        Assert.Single(results.SummaryFlowLayout.Controls)
                        ' The later period takes the rates from month 60 on, where the first ends.
                        Assert.Equal(results.R1(0).Skip(60), results.Results(1).Simulations(0).Periodes(1).R1)

                        ' Choosing scenario index 1 rebuilds the summary with two controls instead
                        ' of one.
                        results.ComboScenario.SelectedIndex = 1
                        Assert.Equal(2, results.SummaryFlowLayout.Controls.Count)
                        Assert.Equal("Resterende hypotheekwaarde", results.ChartScenario.Titles.Single())
                        ' The scenario chart's single title follows the scenario type: index 0
                        ' gives "Resterende hypotheekwaarde" and index 1 gives "Maandbedrag".
                        results.ComboScenarioType.SelectedIndex = 1
                        Assert.Equal("Maandbedrag", results.ChartScenario.Titles.Single())
                        ' Graph type 3 retitles the results chart and still keeps one series per
                        ' mortgage.
                        results.ComboGraphType.SelectedIndex = 3
                        Assert.Equal("Aflossing per maand", results.ChartResults.Titles.Single())
                        Assert.Equal(2, results.ChartResults.Series.Count)
                    End Sub,
                    AddressOf main.ButtonBereken.PerformClick)
            End Using

            ' A results window without scenarios opens empty.
            Using empty As New GraphsOverview With {.Results = New List(Of HypotheekSimulatie)}
                ' Showing the window with an empty Results list must not fail, and it adds no
                ' summary controls.
                empty.Show()
                Assert.True(empty.Visible)
                Assert.Empty(empty.SummaryFlowLayout.Controls)
            End Using
        Finally
            ' Restores the shared setting so that later tests run with the configured number of
            ' simulations.
            Settings.NumSims = numSims
        End Try
    End Sub

End Class
