' Dialog that edits the mortgage settings of the ResizableComponent in LinkedBlock. Load copies
' the block's type, interest type, term, start rate and rate rules into the controls, and
' StoreSettings writes them back when the form closes. Percentages are shown multiplied by 100 and
' divided by 100 again on the way back. Key handlers filter what can be typed, while TextChanged
' and cell handlers colour invalid entries red through CheckRenteFormat. LinkedBlock must be set
' before the form loads, or nothing is read or stored.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Class EditHypotheek

#Region "Properties"

    ''' <summary>
    ''' Backing field for LinkedBlock; while it is Nothing, Load and StoreSettings do nothing.
    ''' </summary>
    Private _linkedBlock As ResizableComponent

    Public Property LinkedBlock() As ResizableComponent
        Get
            Return _linkedBlock
        End Get
        Set(ByVal value As ResizableComponent)
            _linkedBlock = value
        End Set
    End Property
    ''' <summary>
    ''' Written by CellLeave with the cell being left.
    ''' </summary>
    Private lastCell As DataGridViewCell

#End Region
    ''' <summary>
    ''' Shown in LabelRenteOpmerking whenever CheckBoxStartRente is checked, both on Load and in
    ''' CheckedChanged.
    ''' </summary>
    Private Const WaarschuwingRenteAanpassingen As String = "Automatische renteverlaging uitgeschakeld."

    ''' <summary>
    ''' Only digits and control keys such as backspace get through, so the term stays a whole
    ''' number; StoreSettings still parses it with TryParse.
    ''' </summary>
    Private Sub TextBoxLooptijd_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxLooptijd.KeyPress

        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxStartRente_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxStartRente.KeyPress
        'Allow: numbers, Minus sign, first group separator, control characters
        ' The separator comes from the currency format of the current culture, so it is "," or "."
        ' depending on the machine.
        Dim decimalSeparator As Char = NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator

        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not e.KeyChar = "-" AndAlso Not e.KeyChar = decimalSeparator Then
            e.Handled = True
        End If
        ' only allow one Minus sign
        Dim tb As TextBox = DirectCast(sender, TextBox)
        ' IndexOf checks the text before the key lands, so a second minus is refused wherever the
        ' caret is; TextChanged then moves the single minus to the front.
        If (e.KeyChar = "-" And tb.Text.IndexOf("-") > -1) Then
            e.Handled = True
        End If
        ' The same check on the text before the key limits the box to one decimal separator.
        If (e.KeyChar = decimalSeparator And tb.Text.IndexOf(decimalSeparator) > -1) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses a fixed comma rather than the culture separator and allows no minus sign, so only
    ''' non-negative values with one comma pass.
    ''' </summary>
    Private Sub TextBoxVolatility_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        'Allow: numbers, comma sign, first group separator, control characters
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not e.KeyChar = "," Then
            e.Handled = True
        End If
        ' only allow one decimal point
        Dim tb As TextBox = DirectCast(sender, TextBox)
        If (e.KeyChar = "," And tb.Text.IndexOf(",") > -1) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Digits and control keys only.
    ''' </summary>
    Private Sub TextBoxRuns_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The grid reuses one editing TextBox across cells, so the handlers from the previous column
    ''' are removed first; otherwise a cell would get both key filters and a handler added once per
    ''' earlier edit. Column 0 (fraction) refuses a minus, column 1 (rate) allows one, and other
    ''' columns or non-TextBox editors get no filter.
    ''' </summary>
    Private Sub DataGridRenteRegels_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridRenteRegels.EditingControlShowing
        'What column was being edited
        RemoveHandler e.Control.KeyPress, AddressOf ColFraction_Keypress
        RemoveHandler e.Control.KeyPress, AddressOf ColRente_Keypress
        RemoveHandler e.Control.TextChanged, AddressOf Col_TextChanged

        Dim tb = TryCast(e.Control, TextBox)
        If DataGridRenteRegels.CurrentCell.ColumnIndex = 0 Then  ' Desired Column 
            If tb IsNot Nothing Then
                AddHandler e.Control.KeyPress, AddressOf ColFraction_Keypress
                AddHandler e.Control.TextChanged, AddressOf Col_TextChanged ' *** attach event handler

            End If
        ElseIf DataGridRenteRegels.CurrentCell.ColumnIndex = 1 Then ' Desired Column 
            If tb IsNot Nothing Then
                AddHandler e.Control.KeyPress, AddressOf ColRente_Keypress
                AddHandler e.Control.TextChanged, AddressOf Col_TextChanged ' *** attach event handler

            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on every keystroke, so the cell turns red mid-typing, for example on "3," or an empty
    ''' box, and returns to the grid default once the text is valid.
    ''' </summary>
    Friend Sub Col_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim tb As TextBox = TryCast(sender, TextBox)
        If tb IsNot Nothing Then
            Dim valid As Boolean = CheckRenteFormat(tb.Text)
            If Not valid Then
                tb.BackColor = Color.Red
            Else
                tb.BackColor = DataGridRenteRegels.DefaultCellStyle.BackColor
            End If
        End If
    End Sub


    Private Sub ColFraction_Keypress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'Allow: numbers, decimal separator, control characters
        Dim decimalSeparator As Char = NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator

        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not e.KeyChar = decimalSeparator Then
            e.Handled = True
        End If
        ' only allow one decimal point
        Dim tb As TextBox = DirectCast(sender, TextBox)
        If (e.KeyChar = decimalSeparator And tb.Text.IndexOf(decimalSeparator) > -1) Then
            e.Handled = True
        End If
    End Sub
    Private Sub ColRente_Keypress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'Allow: numbers, Minus sign, first group separator, control characters
        Dim decimalSeparator As Char = NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator

        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not e.KeyChar = decimalSeparator AndAlso Not e.KeyChar = "-" Then
            e.Handled = True
        End If
        ' only allow one decimal separator and one Minus sign
        Dim tb As TextBox = DirectCast(sender, TextBox)
        If (e.KeyChar = decimalSeparator And tb.Text.IndexOf(decimalSeparator) > -1) Then
            e.Handled = True
        End If
        If (e.KeyChar = "-" And tb.Text.IndexOf("-") > -1) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Accepts an optional leading minus, digits, then optionally one ',' or '.' followed by at
    ''' least one digit, whatever the culture. "-3,5" and "4.25" match; "", "3,", ",5" and "1e3" do
    ''' not.
    ''' </summary>
    Private Function CheckRenteFormat(s As String) As Boolean
        ' Looking to validate floating (decimal) numbers without a scientific notation
        Dim regex As New Regex("^-?[0-9]\d*((\,|\.)\d+)?$")
        Dim match As Match = regex.Match(s)
        Return match.Success
    End Function
    ''' <summary>
    ''' Checks CurrentCell rather than the cell given in e. A blank or ill-formed value turns the
    ''' cell red and stops; otherwise the default colour is restored.
    ''' </summary>
    Private Sub DataGridRenteRegels_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridRenteRegels.CellValueChanged
        With Me.DataGridRenteRegels
            Dim currentCell As DataGridViewCell = .CurrentCell
            If currentCell IsNot Nothing Then
                ' CStr of Nothing gives an empty string, so a cleared cell is caught here before
                ' ToString is called on its value.
                If String.IsNullOrWhiteSpace(CStr(currentCell.Value)) Then
                    currentCell.Style.BackColor = Color.Red
                    Exit Sub
                End If
                If Not CheckRenteFormat(currentCell.Value.ToString) Then
                    currentCell.Style.BackColor = Color.Red
                    Exit Sub
                End If
                currentCell.Style.BackColor = .DefaultCellStyle.BackColor
            End If
        End With
    End Sub

    Private Sub EditHypotheek_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without a linked block the form keeps its designer defaults.
        If _linkedBlock Is Nothing Then
        Else
            With _linkedBlock

                ' Items order must be Annuitair, Lineair, Aflossingsvrij; StoreSettings maps
                ' SelectedIndex back in the same order.
                Select Case .GetHypotheekType
                    Case ResizableComponent.HypotheekType.Annuitair
                        ComboType.SelectedItem = 0
                        ComboType.Text = CStr(ComboType.Items(0))
                    Case ResizableComponent.HypotheekType.Lineair
                        ComboType.SelectedItem = 1
                        ComboType.Text = CStr(ComboType.Items(1))
                    Case ResizableComponent.HypotheekType.Aflossingsvrij
                        ComboType.SelectedItem = 2
                        ComboType.Text = CStr(ComboType.Items(2))
                End Select
                ' Vast enables the rate-rule grid and Variabel disables it, matching
                ' ComboRenteType_SelectedIndexChanged.
                Select Case .GetRenteType
                    Case ResizableComponent.HypotheekRenteType.Vast
                        ComboRenteType.SelectedItem = 0
                        ComboRenteType.Text = CStr(ComboRenteType.Items(0))
                        DataGridRenteRegels.Enabled = True
                    Case ResizableComponent.HypotheekRenteType.Variabel
                        ComboRenteType.SelectedItem = 1
                        ComboRenteType.Text = CStr(ComboRenteType.Items(1))
                        DataGridRenteRegels.Enabled = False
                End Select

                If .GetSimuleerStartRente() And Not .GetIsFirst Then
                    CheckBoxStartRente.Checked = True
                    TextBoxStartRente.Enabled = False
                    LabelRenteOpmerking.Text = WaarschuwingRenteAanpassingen
                Else
                    CheckBoxStartRente.Checked = False
                    CheckBoxStartRente.Enabled = False
                    LabelRenteOpmerking.Text = ""
                End If
                If Not .GetIsFirst Then
                    CheckBoxStartRente.Enabled = True
                End If
                ' Set after Text has been filled, so from here the user can only pick listed
                ' entries.
                ComboType.DropDownStyle = ComboBoxStyle.DropDownList
                ComboRenteType.DropDownStyle = ComboBoxStyle.DropDownList
                TextBoxLooptijd.Text = .GetLooptijdJaar.ToString
                ' The rate is stored as a fraction: 0.035 shows as 3.5, formatted in the current
                ' culture, so "3,5" on a comma-separator machine.
                TextBoxStartRente.Text = (.GetRente * 100).ToString

                If .HasHypotheekRegels Then
                    For Each tmpRegel As HypotheekRegel In .GetHypotheekRegels
                        ' Both values are shown as percentages: Ratio 0.25 and Rente 0.04 become
                        ' 25 and 4.
                        DataGridRenteRegels.Rows.Add({tmpRegel.Ratio * 100, tmpRegel.Rente * 100D})
                    Next
                End If

            End With
        End If
    End Sub
    ''' <summary>
    ''' Reverses Load. A SelectedIndex of -1 matches no case and leaves that type unchanged.
    ''' </summary>
    Private Sub StoreSettings()
        If _linkedBlock Is Nothing Then
        Else
            With _linkedBlock
                Select Case ComboType.SelectedIndex
                    Case 0 : .SetHypotheekType(ResizableComponent.HypotheekType.Annuitair)
                    Case 1 : .SetHypotheekType(ResizableComponent.HypotheekType.Lineair)
                    Case 2 : .SetHypotheekType(ResizableComponent.HypotheekType.Aflossingsvrij)
                End Select
                Select Case ComboRenteType.SelectedIndex
                    Case 0 : .SetRenteType(ResizableComponent.HypotheekRenteType.Vast)
                    Case 1 : .SetRenteType(ResizableComponent.HypotheekRenteType.Variabel)
                End Select
                ' A box that holds no number, such as an empty box or a lone minus sign, keeps the stored value.
                Dim looptijdJaar As Integer
                Dim startRente As Double
                If Integer.TryParse(TextBoxLooptijd.Text, looptijdJaar) Then .SetLooptijdJaar(looptijdJaar)
                If Double.TryParse(TextBoxStartRente.Text, startRente) Then .SetRente(startRente / 100)
                .SetSimuleerStartRente(CheckBoxStartRente.Checked)

                ' Rules are replaced as a whole: the list is cleared and rebuilt from the grid. A
                ' row without a parseable value in both columns is dropped, including the empty
                ' new row at the bottom of the grid.
                .GetHypotheekRegels.Clear()
                For Each tmpRow As DataGridViewRow In DataGridRenteRegels.Rows
                    Dim tmpRatio As Double
                    Dim tmpRente As Double
                    If Double.TryParse(CStr(tmpRow.Cells.Item(0).Value), tmpRatio) And Double.TryParse(CStr(tmpRow.Cells.Item(1).Value), tmpRente) Then
                        ' Grid values 25 and 4 become Ratio 0.25 and Rente 0.04, the rate
                        ' converted to Decimal.
                        .AddHypotheekRegel(New HypotheekRegel With {.Ratio = tmpRatio / 100, .Rente = CDec(tmpRente / 100)})
                    End If
                Next

                ' Called after every setter, so the block redraws once with all the new values.
                .RefreshLooks()

            End With
        End If
    End Sub
    ''' <summary>
    ''' Every way of closing stores the settings and reports OK, so this handler offers no cancel
    ''' path.
    ''' </summary>
    Private Sub EditHypotheek_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        StoreSettings()
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The manual start rate and the simulated start rate exclude each other: checking disables the
    ''' text box and shows the warning.
    ''' </summary>
    Private Sub CheckBoxStartRente_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxStartRente.CheckedChanged
        TextBoxStartRente.Enabled = Not CheckBoxStartRente.Checked
        If CheckBoxStartRente.Checked Then
            LabelRenteOpmerking.Text = WaarschuwingRenteAanpassingen
        Else
            LabelRenteOpmerking.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Gathers any minus to the front, so "12-3" becomes "-123". If assigning Text raises
    ''' TextChanged again, the text is already in this form and stays as it is.
    ''' </summary>
    Private Sub TextBoxStartRente_TextChanged(sender As Object, e As EventArgs) Handles TextBoxStartRente.TextChanged
        Dim tb As TextBox = CType(sender, TextBox)
        Dim t As String = tb.Text
        ' asynchronous negatives: allows a minus sign to be moved throughout the line
        If t.Contains("-") Then
            t = "-" + t.Replace("-", "")
        End If
        tb.Text = t

        ' Replacing Text resets the caret, so it is put back at the end for further typing.
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
    End Sub

    Private Sub DataGridRenteRegels_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridRenteRegels.CellEnter

    End Sub

    ''' <summary>
    ''' CurrentCell is still the cell being left. Every blank cell in its row turns red, including
    ''' the other column never visited, so incomplete rows stay marked.
    ''' </summary>
    Private Sub DataGridRenteRegels_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridRenteRegels.CellLeave
        lastCell = DataGridRenteRegels.CurrentCell
        For Each tmpCell As DataGridViewCell In DataGridRenteRegels.Rows(lastCell.RowIndex).Cells
            If String.IsNullOrWhiteSpace(CStr(tmpCell.FormattedValue)) Then
                tmpCell.Style.BackColor = Color.Red
            Else
                tmpCell.Style.BackColor = DataGridRenteRegels.DefaultCellStyle.BackColor
            End If
        Next

    End Sub

    ''' <summary>
    ''' Disabling the grid for Variabel keeps its rows, and StoreSettings still saves them.
    ''' </summary>
    Private Sub ComboRenteType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboRenteType.SelectedIndexChanged
        Select Case ComboRenteType.SelectedIndex
            Case 0
                DataGridRenteRegels.Enabled = True
            Case 1
                DataGridRenteRegels.Enabled = False
        End Select
    End Sub

    Private Sub LabelRenteOpmerking_Click(sender As Object, e As EventArgs) Handles LabelRenteOpmerking.Click

    End Sub
End Class
