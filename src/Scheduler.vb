' Drives the mortgage-planning form. Each row panel in RowContainer is one chain of periods, and
' each block in a row is one period, laid end to end in time. Context menus and double-clicks act
' on the row or block stored in rightClickedRow or rightClickedBlock. Handlers that change blocks
' re-run FindFirst, which flags the first block of a row, and EnableCalculateButton gates the
' Bereken button on the inputs. On calculation the form builds one set of rate paths per
' simulation, runs every row against all of them, and hands the analysed results to
' GraphsOverview, while the amount boxes are kept in currency format through StripNumber and
' AddCommas.
Imports System.ComponentModel
Imports System.Globalization
Public Class Scheduler
    ''' <summary>
    ''' The row toggled on by the last row click. HighlightRow paints it light blue, and clicking
    ''' the same row again clears it.
    ''' </summary>
    Dim selectedRow As FlowLayoutPanel
    ''' <summary>
    ''' Block that the block menu items and the edit window act on. A right-click or a left
    ''' double-click on a block sets it, and its selection mark is removed after a menu choice or
    ''' when the menu closes.
    ''' </summary>
    Dim rightClickedBlock As ResizableComponent
    ''' <summary>
    ''' Row that the row menu items (add period, duplicate, delete) act on. Only a right-click on a
    ''' row sets it.
    ''' </summary>
    Dim rightClickedRow As FlowLayoutPanel
    ''' <summary>
    ''' Height in pixels of every block. AddRow sizes rows from it so that one line of blocks fits.
    ''' </summary>
    Const blockHeight = 75

    ''' <summary>
    ''' Appends a new default block to the end of row and wires its mouse events to this form, so
    ''' every block routes clicks through Block_MouseClick and Block_MouseDoubleClick. Left/Top
    ''' continue to the right of the last block with a 20-pixel gap, or start at 2,2 in an empty
    ''' row. FindFirst runs afterwards so that the first-block flag matches the new contents.
    ''' </summary>
    Private Function AddBlock(row As FlowLayoutPanel)
        Dim newBlock As ResizableComponent
        Dim noControls As Integer = row.Controls.Count()

        Me.SuspendLayout()
        If newBlock Is Nothing Then
            newBlock = New ResizableComponent
            If noControls > 0 Then
                Dim lastBlock As Control = row.Controls.Item(noControls - 1)
                newBlock.Left = lastBlock.Location.X + lastBlock.Width + 20
                newBlock.Top = lastBlock.Location.Y
            Else
                newBlock.Left = 2
                newBlock.Top = 2
            End If
            newBlock.Height = blockHeight
            newBlock.Margin = New Padding(2, 2, 5, 2)
            newBlock.BackColor = Color.AliceBlue
            AddHandler newBlock.MouseClick, AddressOf Block_MouseClick
            AddHandler newBlock.MouseDoubleClick, AddressOf Block_MouseDoubleClick
            row.Controls.Add(newBlock)
        Else
            row.Controls.Remove(newBlock)
            newBlock = Nothing
        End If
        ResumeLayout()

        FindFirst(row)

        Return newBlock
    End Function

    ''' <summary>
    ''' Appends a new empty row to RowContainer and returns it. The row is placed right of the last
    ''' row with a 4-pixel gap, or at 2,2 when the container is empty.
    ''' </summary>
    Private Function AddRow() As FlowLayoutPanel
        Dim newRow As FlowLayoutPanel
        Dim noControls As Integer = RowContainer.Controls.Count()

        Me.SuspendLayout()
        If newRow Is Nothing Then
            newRow = New FlowLayoutPanel
            If noControls > 0 Then
                Dim lastRow As Control = RowContainer.Controls.Item(noControls - 1)
                newRow.Left = lastRow.Location.X + lastRow.Width + 4
                newRow.Top = lastRow.Location.Y
            Else
                newRow.Left = 2
                newRow.Top = 2
            End If
            ' 75 plus the 2-pixel top and bottom margins that AddBlock gives a block is 79, so 81
            ' leaves a little room for the single border.
            newRow.Height = blockHeight + 6
            newRow.Width = RowContainer.Width - 30
            newRow.BackColor = Color.White
            newRow.BorderStyle = BorderStyle.FixedSingle
            ' With wrapping and GrowAndShrink a row grows taller when its blocks no longer fit on
            ' one line. MinimumSize, copied from the size set just above, keeps even an empty row
            ' at full width and one block high.
            newRow.WrapContents = True
            newRow.AutoSize = True
            newRow.AutoSizeMode = AutoSizeMode.GrowAndShrink
            newRow.MinimumSize = New Size(newRow.Width, newRow.Height)

            RowContainer.Controls.Add(newRow)
            AddHandler newRow.MouseClick, AddressOf Row_MouseClick
        Else
            RowContainer.Controls.Remove(newRow)
            newRow = Nothing
        End If
        ResumeLayout()

        Return newRow
    End Function

    ''' <summary>
    ''' Builds the starting example: one row holding one block with a rate of 0.023 and four
    ''' AddHypotheekRegel entries with the values shown. The new row becomes selectedRow.
    ''' </summary>
    Private Sub ExampleMortgage()
        Dim block As ResizableComponent

        selectedRow = AddRow()
        block = AddBlock(selectedRow)
        block.SetRente(0.023)

        block.AddHypotheekRegel(0.95, 0.0216)
        block.AddHypotheekRegel(0.9, 0.0201)
        block.AddHypotheekRegel(0.8, 0.0188)
        block.AddHypotheekRegel(0.6, 0.018)

        EnableCalculateButton()

    End Sub

    ''' <summary>
    ''' The example row is created before the boxes are formatted and the rate boxes are filled, so
    ''' the TextChanged handlers those steps raise already see a row when they re-check the Bereken
    ''' button.
    ''' </summary>
    Private Sub Scheduler_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetStatus("")
        ExampleMortgage()
        FormatCurrencyBox(TextBoxHypotheekSom)
        FormatCurrencyBox(TextBoxWaardeWoning)
        'Toon de default waarde van beide rentes en geef de welkoms message
        TextBoxDertigVastRente.Text = My.Settings.FixedInterest.ToString()
        TextBoxVariabeleRente.Text = My.Settings.VarInterest.ToString()
        MsgBox("Welkom in De Hypotheekverkenner!" & vbCrLf &
               "Aan het gebruik van deze applicatie kunnen geen rechten worden ontleend. " & vbCrLf &
               "Neem voor hypotheekadvies contact op met een professioneel hypotheekadviseur of met je bank.", vbOKOnly + vbInformation, "Welkom!")
    End Sub

    ''' <summary>
    ''' Any click toggles the row as selectedRow, including a right-click, so right-clicking the
    ''' selected row deselects it, and then all rows are repainted. A right-click also records the
    ''' row for the row menu and opens that menu at the cursor.
    ''' </summary>
    Friend Sub Row_MouseClick(sender As Object, e As MouseEventArgs)
        If sender Is selectedRow Then
            selectedRow = Nothing
        Else
            selectedRow = sender
        End If
        HighlightRow()
        If e.Button = MouseButtons.Right Then
            rightClickedRow = sender
            Me.ContextMenuRow.Show(rightClickedRow, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Only right-clicks act here. The block is marked with AddSelection before ContextMenuBlock
    ''' opens, and the chosen item or ContextMenuBlock_Closing removes the mark.
    ''' </summary>
    Friend Sub Block_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            rightClickedBlock = sender
            rightClickedBlock.AddSelection()
            Me.ContextMenuBlock.Show(rightClickedBlock, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' The block is stored in rightClickedBlock as well, because LaunchEditWindow clears the
    ''' selection through that field rather than through its argument.
    ''' </summary>
    Friend Sub Block_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            rightClickedBlock = sender
            rightClickedBlock.AddSelection()
            LaunchEditWindow(sender)
        End If
    End Sub

    ''' <summary>
    ''' Opens EditHypotheek modally, bound to the block; TryCast yields Nothing for a sender that is
    ''' not a block. The selection mark is removed only when the dialog returns OK.
    ''' </summary>
    Private Sub LaunchEditWindow(sender As Object)
        Dim EditForm As EditHypotheek = New EditHypotheek With {
            .LinkedBlock = TryCast(sender, ResizableComponent)
        }
        If EditForm.ShowDialog() = DialogResult.OK Then
            rightClickedBlock.RemoveSelection()
        End If
    End Sub

    ''' <summary>
    ''' Appends a copy of r at the end of RowContainer, block by block in the same order. For each
    ''' block it copies hypotheek type, rate, rate type, term and HypotheekRegels. The loop treats
    ''' every control in r as a ResizableComponent.
    ''' </summary>
    Private Sub DuplicateRow(r As FlowLayoutPanel)
        Dim newRow As FlowLayoutPanel
        Dim newBlock As ResizableComponent
        Dim existingBlock As ResizableComponent
        newRow = AddRow()
        For Each existingBlock In r.Controls
            newBlock = AddBlock(newRow)
            newBlock.SetHypotheekType(existingBlock.GetHypotheekType())
            newBlock.SetRente(existingBlock.GetRente())
            newBlock.SetRenteType(existingBlock.GetRenteType())
            newBlock.SetLooptijdJaar(existingBlock.GetLooptijdJaar())
            newBlock.SetHypotheekRegels(existingBlock.GetHypotheekRegels())
        Next

        FindFirst(newRow)
    End Sub

    ''' <summary>
    ''' Leaves exactly one flagged block in a non-empty row: all flags are cleared, then the control
    ''' at index 0 is flagged, and an empty row ends with none. Callers run it after adding,
    ''' duplicating or deleting blocks, because any of these can change which block is first.
    ''' </summary>
    Private Sub FindFirst(r As FlowLayoutPanel)
        Dim block As ResizableComponent
        For Each block In r.Controls
            block.SetIsFirst(False)
        Next
        If r.Controls.Count > 0 Then
            Dim c As ResizableComponent = r.Controls.Item(0)
            c.SetIsFirst(True)
        End If
    End Sub

    ''' <summary>
    ''' Paints every row white and then selectedRow light blue, so at most one row shows as
    ''' selected. When selectedRow is Nothing, all rows stay white.
    ''' </summary>
    Private Sub HighlightRow()
        Dim row As Control
        '' Set all elements to deselected
        For Each row In RowContainer.Controls
            row.BackColor = Color.White
        Next

        '' Check at least one is selected
        If Not selectedRow Is Nothing Then
            '' Set current selected to selected
            selectedRow.BackColor = Color.LightSkyBlue
        End If
    End Sub


    ''' <summary>
    ''' Disposing the block also takes it out of its row's Controls. FindFirst is then rerun on
    ''' every row, because the deleted block may have been a row's first. A row left empty stays in
    ''' place and makes HaveValidHypotheek fail, which disables the button.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim row
        rightClickedBlock.Dispose()
        For Each row In RowContainer.Controls
            FindFirst(row)
        Next
        EnableCalculateButton()
    End Sub

    Private Sub ContextMenuBlock_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuBlock.Opening
    End Sub

    ''' <summary>
    ''' This item and the type, term and rate-type items below follow one pattern: change a single
    ''' setting on rightClickedBlock, then remove its selection mark.
    ''' </summary>
    Private Sub AnnuitairToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnnuitairToolStripMenuItem.Click
        With rightClickedBlock
            .SetHypotheekType(ResizableComponent.HypotheekType.Annuitair)
            .RemoveSelection()
        End With
    End Sub

    Private Sub LineairToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LineairToolStripMenuItem.Click
        With rightClickedBlock
            .SetHypotheekType(ResizableComponent.HypotheekType.Lineair)
            .RemoveSelection()
        End With
    End Sub

    Private Sub AflossingsvrijToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AflossingsvrijToolStripMenuItem.Click
        With rightClickedBlock
            .SetHypotheekType(ResizableComponent.HypotheekType.Aflossingsvrij)
            .RemoveSelection()
        End With
    End Sub

    ''' <summary>
    ''' Terms are whole years. ButtonBereken and MaximumHypotheekLengte multiply them by 12, so 1
    ''' year here takes 12 months of each rate path.
    ''' </summary>
    Private Sub JaarToolStripMenuItem1jaar_Click(sender As Object, e As EventArgs) Handles JaarToolStripMenuItem1jaar.Click
        With rightClickedBlock
            .SetLooptijdJaar(1)
            .RemoveSelection()
        End With
    End Sub

    Private Sub JaarToolStripMenuItem10jaar_Click(sender As Object, e As EventArgs) Handles JaarToolStripMenuItem10jaar.Click
        With rightClickedBlock
            .SetLooptijdJaar(10)
            .RemoveSelection()
        End With
    End Sub

    Private Sub JaarToolStripMenuItem20jaar_Click(sender As Object, e As EventArgs) Handles JaarToolStripMenuItem20jaar.Click
        With rightClickedBlock
            .SetLooptijdJaar(20)
            .RemoveSelection()
        End With
    End Sub

    Private Sub JaarToolStripMenuItem30jaar_Click(sender As Object, e As EventArgs) Handles JaarToolStripMenuItem30jaar.Click
        With rightClickedBlock
            .SetLooptijdJaar(30)
            .RemoveSelection()
        End With
    End Sub

    Private Sub JaarToolStripMenuItem5jaar_Click(sender As Object, e As EventArgs) Handles JaarToolStripMenuItem5jaar.Click
        With rightClickedBlock
            .SetLooptijdJaar(5)
            .RemoveSelection()
        End With
    End Sub

    ''' <summary>
    ''' Appends a default period to the end of the right-clicked row. Because periods run end to
    ''' end, it starts after the row's current total term.
    ''' </summary>
    Private Sub VoegHypotheekperiodeToeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoegHypotheekperiodeToeToolStripMenuItem.Click
        AddBlock(rightClickedRow)
        FindFirst(rightClickedRow)
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Disposes every block of the right-clicked row and then the row itself, which takes the row
    ''' out of RowContainer and changes what HaveValidHypotheek sees.
    ''' </summary>
    Private Sub VerwijderDezeHypotheekToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerwijderDezeHypotheekToolStripMenuItem.Click
        Dim c As Control
        Dim r As FlowLayoutPanel
        r = rightClickedRow
        For Each c In rightClickedRow.Controls
            c.Dispose()
        Next
        r.Dispose()
        r = Nothing
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Adds a new row holding one default block and makes it selectedRow.
    ''' </summary>
    Private Sub VoegHypotheekToeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoegHypotheekToeToolStripMenuItem.Click
        selectedRow = AddRow()
        AddBlock(selectedRow)
        FindFirst(selectedRow)
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Right-clicking empty container space opens the container menu; clicks on rows and blocks go
    ''' to their own handlers.
    ''' </summary>
    Private Sub RowContainer_MouseClick(sender As Object, e As MouseEventArgs) Handles RowContainer.MouseClick
        If (e.Button = MouseButtons.Right) Then
            Me.ContextMenuContainer.Show(CType(sender, Control), e.Location)
        End If
    End Sub

    ''' <summary>
    ''' The Text assignment inside FormatCurrencyBox raises this event again. That second pass
    ''' leaves the text unchanged, because stripping already formatted text gives back the same
    ''' digits.
    ''' </summary>
    Private Sub TextBoxHypotheekSom_TextChanged(sender As Object, e As EventArgs) Handles TextBoxHypotheekSom.TextChanged
        FormatCurrencyBox(sender)
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Rebuilds the text as the currency symbol, a space and the digits grouped by AddCommas. For
    ''' example, "1234567" becomes "€ 1.234.567" under a culture with € as symbol and "." as group
    ''' separator, and input with no digits leaves just the symbol and a space. The caret is put at
    ''' the end so typing continues after the last digit.
    ''' </summary>
    Private Sub FormatCurrencyBox(sender As Object)
        'Format the input to currency
        Dim numberformatinfo As NumberFormatInfo = NumberFormatInfo.CurrentInfo

        Dim currencySymbol As String
        currencySymbol = numberformatinfo.CurrencySymbol

        Dim TextBoxEdit As TextBox
        TextBoxEdit = CType(sender, TextBox)

        Dim NewString As String
        Dim Value As String
        Value = TextBoxEdit.Text
        NewString = AddCommas(StripNumber(Value))
        NewString = currencySymbol + " " + NewString
        TextBoxEdit.Text = NewString
        TextBoxEdit.SelectionStart = TextBoxEdit.Text.Length
        TextBoxEdit.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Drops any key that is neither a digit nor a control key such as Backspace. The key has not
    ''' been applied yet when the button check runs here, so the TextChanged handler checks again
    ''' with the new text.
    ''' </summary>
    Private Sub TextBoxHypotheekSom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxHypotheekSom.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Same key filter as the loan amount box, for the home value.
    ''' </summary>
    Private Sub TextBoxWaardeWoning_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxWaardeWoning.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        EnableCalculateButton()
    End Sub

    Private Sub DupliceerDezeHypotheekToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DupliceerDezeHypotheekToolStripMenuItem.Click
        DuplicateRow(rightClickedRow)
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Clears the mark whenever the block menu closes, including when it is dismissed without a
    ''' choice.
    ''' </summary>
    Private Sub ContextMenuBlock_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles ContextMenuBlock.Closing
        rightClickedBlock.RemoveSelection()
    End Sub

    ''' <summary>
    ''' Refresh repaints the label at once, so the progress texts set inside ButtonBereken's loops
    ''' appear while that long handler still occupies the UI thread.
    ''' </summary>
    Private Sub SetStatus(text As String)
        With LabelStatus
            .Text = text
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Does nothing unless the longest row has at least one month. Rates typed as percentages
    ''' become fractions, e.g. "2.3" gives 0.023 under the current culture. totalcalcs is
    ''' simulations times rows, e.g. 100 × 3 = 300, and drives the "x uit 300" status text.
    ''' </summary>
    Private Sub ButtonBereken_Click(sender As Object, e As EventArgs) Handles ButtonBereken.Click
        Dim ahypotheekrow As FlowLayoutPanel
        Dim ahypotheekblock As ResizableComponent
        Dim obj As HypotheekObject
        Dim periode As HypotheekPeriode
        Dim rentePrognose As RentePrognose = New RentePrognose
        Dim MaxLength As Integer = MaximumHypotheekLengte()
        Dim R360 As Double()
        Dim R1 As Double()
        Dim Tau As Double()
        Dim ID, idx As Integer
        Dim simulatie As HypotheekSimulatie
        Dim listHypotheekSimulatie As List(Of HypotheekSimulatie) = New List(Of HypotheekSimulatie)
        Dim aantalSimulaties As Integer = My.Settings.NumSims
        Dim R360List As List(Of Double()) = New List(Of Double())
        Dim R1List As List(Of Double()) = New List(Of Double())
        Dim TauList As List(Of Double()) = New List(Of Double())
        Dim FixedInterest As Double = Double.Parse(TextBoxDertigVastRente.Text) / 100.0
        Dim VariabeleRente As Double = Double.Parse(TextBoxVariabeleRente.Text) / 100.0
        Dim totalcalcs As Integer = aantalSimulaties * RowContainer.Controls.Count

        Dim calcNumber As Integer = 0
        If MaxLength > 0 Then
            SetStatus("Berekening: rentesimulaties (" & aantalSimulaties.ToString() & "x)")
            ' All rate paths are generated once, before any row is calculated, so every row is run
            ' against the same aantalSimulaties scenarios and the rows stay comparable. Each path is
            ' sized to MaxLength, the month count of the longest row, which bounds the Subset
            ' indexes below.
            For ID = 1 To aantalSimulaties
                ' R360 starts from FixedInterest, and R1 is derived from VariabeleRente and that
                ' same R360 path, so each scenario's R1 depends on its own R360. Tau comes from a
                ' separate call of the same length.
                R360 = rentePrognose.Brownian(FixedInterest, rentePrognose.UJumps(0.001, 0.007, 3, MaxLength), MaxLength, False)
                R1 = rentePrognose.ShortTermFromLongTerm(VariabeleRente, R360)
                Tau = Statistics.U(300, 500, MaxLength)

                R360List.Add(R360)
                R1List.Add(R1)
                TauList.Add(Tau)
            Next
            '' End of simulations

            calcNumber = 1
            ' Each row gets one HypotheekSimulatie holding one calculated HypotheekObject per
            ' scenario. Scenario idx reads list entry idx - 1, because the lists are zero-based.
            For Each ahypotheekrow In RowContainer.Controls
                simulatie = New HypotheekSimulatie
                Dim ListHyp As List(Of HypotheekObject) = New List(Of HypotheekObject)
                For idx = 1 To aantalSimulaties
                    SetStatus("Hypotheekberekening " & calcNumber.ToString() & " uit " & totalcalcs.ToString())
                    calcNumber += 1
                    R360 = R360List.Item(idx - 1)
                    R1 = R1List.Item(idx - 1)
                    Tau = TauList.Item(idx - 1)

                    'iterate over mortgages, R1 & R360 hold the rates for each month - time has to be ticked across all the mortgages in the row
                    obj = New HypotheekObject
                    Dim timeCounterMortgage = 0   'This is a counter needed to setup which months of rates  R1(j),R360(j) etc to take for each period
                    ' Only the digits are parsed, so formatted text such as "€ 250.000" gives
                    ' 250000. The button is enabled only when this parse succeeds.
                    obj.StartSom = Double.Parse(StripNumber(TextBoxHypotheekSom.Text))
                    simulatie.StartSom = obj.StartSom
                    ' Periods follow each other in time. A 10-year block then a 20-year block take
                    ' rate months 0–119 and 120–359, because timeCounterMortgage advances by each
                    ' block's months.
                    For Each ahypotheekblock In ahypotheekrow.Controls
                        periode = New HypotheekPeriode
                        periode.Looptijd = ahypotheekblock.GetLooptijdJaar() * 12
                        periode.HypotheekType = ahypotheekblock.GetHypotheekType()
                        ' A simulated start rate is read through Yield from the scenario at the
                        ' period's first month. Otherwise the block's annual rate is split into
                        ' months, e.g. 0.023 / 12 ≈ 0.0019167.
                        If ahypotheekblock.GetSimuleerStartRente() Then
                            periode.MaandRente = rentePrognose.Yield(1, R1(timeCounterMortgage) / 12, 360, R360(timeCounterMortgage) / 12, Tau(timeCounterMortgage), ahypotheekblock.GetLooptijdJaar() * 12)
                        Else
                            periode.MaandRente = ahypotheekblock.GetRente() / 12
                        End If
                        ' Subset includes both ends, so an end index of start + months - 1 gives
                        ' exactly that many months, e.g. 120 to 239 for a 10-year block starting
                        ' at month 120.
                        periode.R1 = Subset(R1, timeCounterMortgage, timeCounterMortgage + ahypotheekblock.GetLooptijdJaar() * 12 - 1)
                        periode.R360 = Subset(R360, timeCounterMortgage, timeCounterMortgage + ahypotheekblock.GetLooptijdJaar() * 12 - 1)
                        periode.RenteType = ahypotheekblock.GetRenteType()
                        periode.WoningWaarde = Double.Parse(StripNumber(TextBoxWaardeWoning.Text))
                        periode.HypotheekRegels = ahypotheekblock.GetHypotheekRegels()
                        obj.AddPeriode(periode)
                        periode = Nothing
                        timeCounterMortgage = timeCounterMortgage + ahypotheekblock.GetLooptijdJaar() * 12
                    Next ahypotheekblock

                    obj.Calculate()
                    ListHyp.Add(obj)
                    obj = Nothing
                Next idx
                simulatie.Simulations = ListHyp
                listHypotheekSimulatie.Add(simulatie)
                simulatie = Nothing
                ListHyp = Nothing
            Next

            ' Analysis runs only after every row has all its scenarios. GraphsOverview then shows
            ' the results together with the shared rate paths in a modal dialog.
            For Each simulation As HypotheekSimulatie In listHypotheekSimulatie
                simulation.Analyze()
            Next

            SetStatus("")
            With New GraphsOverview
                .Results = listHypotheekSimulatie
                .R360 = R360List
                .R1 = R1List
                .Tau = TauList
                .ShowDialog()
            End With
        End If

    End Sub
    ''' <summary>
    ''' Copies row into row rowID of table only when row's last index fits within the table's second
    ''' dimension; a longer row leaves table unchanged.
    ''' </summary>
    Private Sub AssignRow(rowID As Integer, row As Double(), ByRef table As Double(,))
        If UBound(row) <= UBound(table, 2) Then
            Dim idx As Integer
            For idx = LBound(row) To UBound(row)
                table(rowID, idx) = row(idx)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Returns a new array holding arr(startID) through arr(endID), both included, so its length is
    ''' endID - startID + 1; e.g. Subset(a, 3, 5) gives a(3), a(4), a(5).
    ''' </summary>
    Private Function Subset(arr As Double(), startID As Long, endID As Long) As Double()
        Dim idx As Integer
        Dim outIdx As Integer = 0
        Dim outArr(endID - startID) As Double
        For idx = startID To endID
            outArr(outIdx) = arr(idx)
            outIdx = outIdx + 1
        Next

        Return outArr
    End Function

    ''' <summary>
    ''' Halt de lengte van de langste ketting hypotheken op (in maanden, ivm. berekening)
    ''' </summary>
    Private Function MaximumHypotheekLengte() As Integer
        Dim row As FlowLayoutPanel
        Dim block As ResizableComponent
        Dim rowlength As Integer
        MaximumHypotheekLengte = 0

        For Each row In RowContainer.Controls
            rowlength = 0
            For Each block In row.Controls
                rowlength = rowlength + block.GetLooptijdJaar() * 12
            Next
            If rowlength > MaximumHypotheekLengte Then
                MaximumHypotheekLengte = rowlength
            End If
        Next

    End Function

    ''' <summary>
    ''' Activeert de knop 'Berekenen' als alle benodigde informatie is ingevuld
    ''' </summary>
    Private Sub EnableCalculateButton()
        Dim result1 As Double
        Dim result2 As Double
        Dim result3 As Double
        Dim result4 As Double
        'check bedrag, waarde woning, rentes zijn numeriek & er is tenminste 1 hypotheekregel ingevuld
        If Double.TryParse(StripNumber(TextBoxHypotheekSom.Text), result1) And
           Double.TryParse(StripNumber(TextBoxWaardeWoning.Text), result2) And
           Double.TryParse(TextBoxDertigVastRente.Text, result3) And
           Double.TryParse(TextBoxVariabeleRente.Text, result4) And
           HaveValidHypotheek() Then
            ButtonBereken.Enabled = True
        Else
            ButtonBereken.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' True only when there is at least one row and every row has at least one block. An empty
    ''' RowContainer keeps the initial False, and the first empty row returns False at once.
    ''' </summary>
    Private Function HaveValidHypotheek() As Boolean
        HaveValidHypotheek = False
        For Each row As FlowLayoutPanel In RowContainer.Controls
            If row.Controls.Count > 0 Then
                HaveValidHypotheek = True
            Else
                Return False
            End If
        Next
    End Function

    Private Sub TextBoxWaardeWoning_TextChanged(sender As Object, e As EventArgs) Handles TextBoxWaardeWoning.TextChanged
        FormatCurrencyBox(sender)
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Removes every character that is not a digit, e.g. "€ 1.234" gives "1234". Minus signs and
    ''' decimal separators are removed as well, so a sign or fraction in the input is lost.
    ''' </summary>
    Function StripNumber(stringIn As String) As String
        Dim Rgx As New System.Text.RegularExpressions.Regex("\D")
        StripNumber = Rgx.Replace(stringIn, String.Empty)
    End Function

    ''' <summary>
    ''' Inserts CurrencyGroupSeparator every three digits from the right by working on the reversed
    ''' string. For "1234567", reversed "7654321" gets a separator after indexes 2 and 5 but not
    ''' after the last index 6, giving "765,432,1", which reverses to "1,234,567" with "," as
    ''' separator. Strings of three or fewer characters come back unchanged.
    ''' </summary>
    Function AddCommas(stringIn As String) As String
        Dim numberformatinfo As NumberFormatInfo = NumberFormatInfo.CurrentInfo
        Dim reversed As String
        Dim outString As String
        Dim idx As Integer

        reversed = Reverse(stringIn)
        outString = ""
        If reversed.Length > 3 Then
            For idx = 0 To reversed.Length - 1
                outString = outString & reversed(idx)
                '   : skip index 0
                '   : add after every this-many characters
                '   : don't place comma at end of string
                If (idx + 1) Mod 3 = 0 And idx > 0 And idx <> reversed.Length() - 1 Then
                    outString = outString & numberformatinfo.CurrencyGroupSeparator
                End If
            Next
            outString = Reverse(outString)
        Else
            outString = stringIn
        End If
        AddCommas = outString
    End Function

    Function Reverse(value As String) As String
        Dim c() As Char = value.ToCharArray()
        Array.Reverse(c)
        Reverse = New String(c)
    End Function

    ''' <summary>
    ''' Copies the already formatted text. The target box's TextChanged handler reformats it to the
    ''' same string.
    ''' </summary>
    Private Sub ButtonCopyDown_Click(sender As Object, e As EventArgs) Handles ButtonCopyDown.Click
        TextBoxWaardeWoning.Text = TextBoxHypotheekSom.Text
        EnableCalculateButton()
    End Sub

    Private Sub ButtonCopyUp_Click(sender As Object, e As EventArgs) Handles ButtonCopyUp.Click
        TextBoxHypotheekSom.Text = TextBoxWaardeWoning.Text
        EnableCalculateButton()
    End Sub

    Private Sub WijzigToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WijzigToolStripMenuItem.Click
        LaunchEditWindow(rightClickedBlock)
    End Sub

    Private Sub VastToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VastToolStripMenuItem.Click
        With rightClickedBlock
            .SetRenteType(ResizableComponent.HypotheekRenteType.Vast)
            .RemoveSelection()
        End With
    End Sub

    Private Sub VariabelToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles VariabelToolStripMenuItem1.Click
        With rightClickedBlock
            .SetRenteType(ResizableComponent.HypotheekRenteType.Variabel)
            .RemoveSelection()
        End With
    End Sub

    Private Sub RowContainer_Paint(sender As Object, e As PaintEventArgs) Handles RowContainer.Paint
    End Sub

    Private Sub RowContainer_Scroll(sender As Object, e As ScrollEventArgs) Handles RowContainer.Scroll
    End Sub

    ''' <summary>
    ''' Duplicates the right-clicked block within its own row.
    ''' </summary>
    Private Sub DupliceerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DupliceerToolStripMenuItem.Click
        With rightClickedBlock
            DuplicateBlock(rightClickedBlock)
            .RemoveSelection()
        End With
    End Sub

    ''' <summary>
    ''' Appends a copy of p to the end of p's row, not directly after p, copying the same five
    ''' settings as DuplicateRow. The row is taken from p.Parent, so p must still sit in a row.
    ''' </summary>
    Private Sub DuplicateBlock(ByRef p As ResizableComponent)
        Dim newBlock As ResizableComponent
        Dim row As FlowLayoutPanel
        row = p.Parent
        newBlock = AddBlock(row)
        newBlock.SetHypotheekType(p.GetHypotheekType())
        newBlock.SetRente(p.GetRente())
        newBlock.SetRenteType(p.GetRenteType())
        newBlock.SetLooptijdJaar(p.GetLooptijdJaar())
        newBlock.SetHypotheekRegels(p.GetHypotheekRegels())
        FindFirst(row)
        p.RemoveSelection()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
    End Sub

    Private Sub InstellingenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstellingenToolStripMenuItem.Click
        Dim InstellingForm As FormInstellingen = New FormInstellingen
        InstellingForm.ShowDialog()
    End Sub

    Private Sub OverDeHypotheekverkennerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OverDeHypotheekverkennerToolStripMenuItem.Click
        Dim OverForm As Over = New Over
        OverForm.Show()
    End Sub

    Private Sub TextBoxVariabeleRente_TextChanged(sender As Object, e As EventArgs) Handles TextBoxVariabeleRente.TextChanged
        EnableCalculateButton()
    End Sub


    ''' <summary>
    ''' Accepts digits, control keys, "-" and the culture's currency decimal separator, and allows
    ''' at most one "-" and one separator in the box. With "," as separator, after "2,5" a second
    ''' "," is dropped.
    ''' </summary>
    Private Sub TextBoxVariabeleRente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxVariabeleRente.KeyPress
        Dim numberformatinfo As NumberFormatInfo = NumberFormatInfo.CurrentInfo
        Dim dec As Char = numberformatinfo.CurrencyDecimalSeparator
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso
      e.KeyChar <> "-" AndAlso e.KeyChar <> dec Then
            e.Handled = True
        End If

        Dim tb As TextBox = CType(sender, TextBox)
        ' Only allow one minus sign.
        If e.KeyChar = "-" And tb.Text.IndexOf("-") > -1 Then
            e.Handled = True
        End If

        If e.KeyChar = dec And tb.Text.IndexOf(dec) > -1 Then
            e.Handled = True
        End If

        EnableCalculateButton()

    End Sub

    ''' <summary>
    ''' Re-checks the button, since the fixed rate must parse as a number.
    ''' </summary>
    Private Sub TextBoxDertigVastRente_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDertigVastRente.TextChanged
        EnableCalculateButton()
    End Sub

    ''' <summary>
    ''' Same key rules as the variable-rate box, for the fixed rate.
    ''' </summary>
    Private Sub TextBoxDertigVastRente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxDertigVastRente.KeyPress
        Dim numberformatinfo As NumberFormatInfo = NumberFormatInfo.CurrentInfo
        Dim dec As Char = numberformatinfo.CurrencyDecimalSeparator

        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso
       e.KeyChar <> "-" AndAlso e.KeyChar <> dec Then
            e.Handled = True
        End If

        Dim tb As TextBox = CType(sender, TextBox)
        ' Only allow one minus sign.
        If e.KeyChar = "-" And tb.Text.IndexOf("-") > -1 Then
            e.Handled = True
        End If


        If e.KeyChar = dec And tb.Text.IndexOf(dec) > -1 Then
            e.Handled = True
        End If

        EnableCalculateButton()
    End Sub
End Class
