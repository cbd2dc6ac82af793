<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditHypotheek
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxLooptijd = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxStartRente = New System.Windows.Forms.TextBox()
        Me.CheckBoxStartRente = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridRenteRegels = New System.Windows.Forms.DataGridView()
        Me.colFractie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboRenteType = New System.Windows.Forms.ComboBox()
        Me.LabelRenteOpmerking = New System.Windows.Forms.Label()
        CType(Me.DataGridRenteRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboType
        '
        Me.ComboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboType.FormattingEnabled = True
        Me.ComboType.Items.AddRange(New Object() {"Annuitair", "Lineair", "Aflossingsvrij"})
        Me.ComboType.Location = New System.Drawing.Point(117, 12)
        Me.ComboType.Name = "ComboType"
        Me.ComboType.Size = New System.Drawing.Size(177, 24)
        Me.ComboType.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Looptijd (j)"
        '
        'TextBoxLooptijd
        '
        Me.TextBoxLooptijd.Location = New System.Drawing.Point(117, 72)
        Me.TextBoxLooptijd.Name = "TextBoxLooptijd"
        Me.TextBoxLooptijd.Size = New System.Drawing.Size(177, 22)
        Me.TextBoxLooptijd.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Startrente (%)"
        '
        'TextBoxStartRente
        '
        Me.TextBoxStartRente.Location = New System.Drawing.Point(117, 100)
        Me.TextBoxStartRente.Name = "TextBoxStartRente"
        Me.TextBoxStartRente.Size = New System.Drawing.Size(177, 22)
        Me.TextBoxStartRente.TabIndex = 5
        '
        'CheckBoxStartRente
        '
        Me.CheckBoxStartRente.AutoSize = True
        Me.CheckBoxStartRente.Location = New System.Drawing.Point(12, 128)
        Me.CheckBoxStartRente.Name = "CheckBoxStartRente"
        Me.CheckBoxStartRente.Size = New System.Drawing.Size(150, 21)
        Me.CheckBoxStartRente.TabIndex = 11
        Me.CheckBoxStartRente.Text = "Simuleer startrente"
        Me.CheckBoxStartRente.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Aangepaste rente"
        '
        'DataGridRenteRegels
        '
        Me.DataGridRenteRegels.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridRenteRegels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridRenteRegels.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFractie, Me.colRente})
        Me.DataGridRenteRegels.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridRenteRegels.Location = New System.Drawing.Point(0, 186)
        Me.DataGridRenteRegels.Name = "DataGridRenteRegels"
        Me.DataGridRenteRegels.RowHeadersWidth = 51
        Me.DataGridRenteRegels.RowTemplate.Height = 24
        Me.DataGridRenteRegels.Size = New System.Drawing.Size(310, 407)
        Me.DataGridRenteRegels.TabIndex = 14
        '
        'colFractie
        '
        Me.colFractie.HeaderText = "Percentage hypotheek (%)"
        Me.colFractie.MinimumWidth = 6
        Me.colFractie.Name = "colFractie"
        Me.colFractie.ToolTipText = "Als de waarde van de hypotheek t.o.v. de waarde van de woning onder dit percenta" & "ge komt, gaat de nieuwe rente gelden."
        '
        'colRente
        '
        Me.colRente.HeaderText = "Aangepaste rente (%)"
        Me.colRente.MinimumWidth = 6
        Me.colRente.Name = "colRente"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Vast / Variabel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ComboRenteType
        '
        Me.ComboRenteType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRenteType.FormattingEnabled = True
        Me.ComboRenteType.Items.AddRange(New Object() {"Rente vast", "Variabel"})
        Me.ComboRenteType.Location = New System.Drawing.Point(117, 42)
        Me.ComboRenteType.Name = "ComboRenteType"
        Me.ComboRenteType.Size = New System.Drawing.Size(177, 24)
        Me.ComboRenteType.TabIndex = 15
        '
        'LabelRenteOpmerking
        '
        Me.LabelRenteOpmerking.AutoSize = True
        Me.LabelRenteOpmerking.ForeColor = System.Drawing.Color.Red
        Me.LabelRenteOpmerking.Location = New System.Drawing.Point(9, 149)
        Me.LabelRenteOpmerking.Name = "LabelRenteOpmerking"
        Me.LabelRenteOpmerking.Size = New System.Drawing.Size(51, 17)
        Me.LabelRenteOpmerking.TabIndex = 17
        Me.LabelRenteOpmerking.Text = "Label5"
        '
        'EditHypotheek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 593)
        Me.Controls.Add(Me.LabelRenteOpmerking)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboRenteType)
        Me.Controls.Add(Me.DataGridRenteRegels)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CheckBoxStartRente)
        Me.Controls.Add(Me.TextBoxStartRente)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxLooptijd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "EditHypotheek"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hypotheekperiode - details"
        CType(Me.DataGridRenteRegels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboType As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxLooptijd As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxStartRente As TextBox
    Friend WithEvents CheckBoxStartRente As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents DataGridRenteRegels As DataGridView
    Friend WithEvents colFractie As DataGridViewTextBoxColumn
    Friend WithEvents colRente As DataGridViewTextBoxColumn
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboRenteType As ComboBox
    Friend WithEvents LabelRenteOpmerking As Label
End Class
