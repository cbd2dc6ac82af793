Imports SchedulerDummy.ResizableComponent

''' <summary>
''' The edit dialog and the settings window, opened on their own as the main window opens them.
''' </summary>
Public Class DialogTests

    <Fact>
    Public Sub TheEditDialogShowsABlockAndStoresTheChangesWhenClosed()
        Using block As New ResizableComponent
            block.SetHypotheekType(HypotheekType.Lineair)
            block.SetLooptijdJaar(10)
            block.SetRente(0.035)
            block.AddHypotheekRegel(0.8, 0.021)
            block.SetIsFirst(True)

            ' LinkedBlock is set before Show, and every field checked next is expected to be
            ' filled from the block when the dialog shows.
            Dim dialog As New EditHypotheek With {.LinkedBlock = block}
            dialog.Show()
            ' In the combo boxes Lineair is index 1 and Aflossingsvrij 2, Vast 0 and Variabel 1,
            ' as the checks before and after Close show.
            Assert.Equal(1, dialog.ComboType.SelectedIndex)
            Assert.Equal(0, dialog.ComboRenteType.SelectedIndex)
            Assert.Equal("10", dialog.TextBoxLooptijd.Text)
            ' The block keeps fractions and the dialog shows percentages: 0.035 as 3.5 and the
            ' rule 0.8 and 0.021 as 80 and 2.1; ToString builds the expected text in the current
            ' culture.
            Assert.Equal((3.5).ToString(), dialog.TextBoxStartRente.Text)
            Assert.Equal(80.0, CDbl(dialog.DataGridRenteRegels.Rows(0).Cells(0).Value), 6)
            Assert.Equal(2.1, CDbl(dialog.DataGridRenteRegels.Rows(0).Cells(1).Value), 6)
            Assert.True(dialog.DataGridRenteRegels.Enabled)
            ' The first period of a row can't simulate its start rate.
            Assert.False(dialog.CheckBoxStartRente.Enabled)

            ' An empty or malformed rule turns red, a number restores it.
            Dim rente As DataGridViewCell = dialog.DataGridRenteRegels.Rows(0).Cells(1)
            dialog.DataGridRenteRegels.CurrentCell = rente
            rente.Value = "1,2,3"
            Assert.Equal(Color.Red, rente.Style.BackColor)
            rente.Value = ""
            Assert.Equal(Color.Red, rente.Style.BackColor)
            rente.Value = (1.9).ToString()
            Assert.NotEqual(Color.Red, rente.Style.BackColor)
            ' So does the box the rule is typed in.
            dialog.DataGridRenteRegels.BeginEdit(True)
            ' The editing control exists only while a cell is being edited, so BeginEdit comes
            ' first.
            Dim box As TextBox = dialog.DataGridRenteRegels.EditingControl
            box.Text = "1,"
            Assert.Equal(Color.Red, box.BackColor)
            box.Text = (1.9).ToString()
            Assert.NotEqual(Color.Red, box.BackColor)
            dialog.DataGridRenteRegels.EndEdit()

            dialog.ComboType.SelectedIndex = 2
            dialog.ComboRenteType.SelectedIndex = 1
            ' After the switch to Aflossingsvrij and Variabel the grid is expected disabled, yet
            ' its rule is still stored on Close, as the Single below shows.
            Assert.False(dialog.DataGridRenteRegels.Enabled)
            dialog.TextBoxLooptijd.Text = "12"
            dialog.TextBoxStartRente.Text = "4"
            ' Close alone is expected to set DialogResult OK and write every field back: 12 years,
            ' 4 as 0.04, and the rule as ratio 0.8 with the Decimal rate 0.019.
            dialog.Close()

            Assert.Equal(DialogResult.OK, dialog.DialogResult)
            Assert.Equal(HypotheekType.Aflossingsvrij, block.GetHypotheekType())
            Assert.Equal(HypotheekRenteType.Variabel, block.GetRenteType())
            Assert.Equal(12, block.GetLooptijdJaar())
            Assert.Equal(0.04, block.GetRente(), 9)
            Dim regel As HypotheekRegel = block.GetHypotheekRegels().Single()
            Assert.Equal(0.8, regel.Ratio, 9)
            Assert.Equal(0.019D, regel.Rente)
            Assert.Equal("Aflossingsvrij", block.LabelHypotheekType.Text)

            ' A term or start rate left without a number keeps what the block had.
            Dim again As New EditHypotheek With {.LinkedBlock = block}
            again.Show()
            again.TextBoxLooptijd.Text = ""
            again.TextBoxStartRente.Text = "-"
            again.Close()
            Assert.Equal(12, block.GetLooptijdJaar())
            Assert.Equal(0.04, block.GetRente(), 9)
        End Using
    End Sub

    <Fact>
    Public Sub ALaterPeriodCanSimulateItsStartRate()
        Using block As New ResizableComponent
            ' This block is never marked first, so the check box is expected enabled; checking it
            ' disables the typed start rate, shows a remark, and after Close the label reads Sim.
            Dim dialog As New EditHypotheek With {.LinkedBlock = block}
            dialog.Show()
            Assert.True(dialog.CheckBoxStartRente.Enabled)
            dialog.CheckBoxStartRente.Checked = True
            Assert.False(dialog.TextBoxStartRente.Enabled)
            Assert.NotEqual("", dialog.LabelRenteOpmerking.Text)
            dialog.Close()

            Assert.True(block.GetSimuleerStartRente())
            Assert.Equal("Sim.", block.LabelRente.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheSliderSetsOneToAThousandSimulationsAndTheSettingKeepsIt()
        Dim settings As SchedulerDummy.My.MySettings = SchedulerDummy.My.MySettings.Default
        ' The saved NumSims is kept and written back in Finally, so the user's setting is left as
        ' found even when an assertion fails.
        Dim numSims As Integer = settings.NumSims
        Try
            Using form As New FormInstellingen
                form.Show()
                ' The slider position is the base-10 logarithm of NumSims, so positions 0 and 3
                ' stand for 1 and 1000 runs.
                Assert.Equal(CInt(Math.Log10(numSims)), form.TrackBarNumSims.Value)
                For Each position In {0, 3}
                    form.TrackBarNumSims.Value = position
                    ' Setting Value in code does not raise Scroll in WinForms, so Raise calls
                    ' OnScroll as a user's drag would.
                    Raise(form.TrackBarNumSims, "OnScroll", EventArgs.Empty)
                    Assert.Equal(CInt(10 ^ position), settings.NumSims)
                    ' 10 ^ position is a Double, and 1.0 and 1000.0 print as 1 and 1000.
                    Assert.Equal((10 ^ position).ToString(), form.LabelAantalSims.Text)
                Next
            End Using

            ' What is saved on exit is what the next start reads.
            settings.Save()
            ' A new MySettings instance loads the saved values, and the loop left the slider at 3,
            ' so 1000 is expected.
            Assert.Equal(1000, New SchedulerDummy.My.MySettings().NumSims)
        Finally
            settings.NumSims = numSims
            settings.Save()
        End Try
    End Sub

End Class
