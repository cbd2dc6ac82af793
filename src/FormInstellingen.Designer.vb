<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInstellingen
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
        Me.TabControlInstellingen = New System.Windows.Forms.TabControl()
        Me.TabSimulaties = New System.Windows.Forms.TabPage()
        Me.LabelAantalSims = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackBarNumSims = New System.Windows.Forms.TrackBar()
        Me.TabControlInstellingen.SuspendLayout()
        Me.TabSimulaties.SuspendLayout()
        CType(Me.TrackBarNumSims, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControlInstellingen
        '
        Me.TabControlInstellingen.Controls.Add(Me.TabSimulaties)
        Me.TabControlInstellingen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlInstellingen.Location = New System.Drawing.Point(0, 0)
        Me.TabControlInstellingen.Name = "TabControlInstellingen"
        Me.TabControlInstellingen.SelectedIndex = 0
        Me.TabControlInstellingen.Size = New System.Drawing.Size(600, 153)
        Me.TabControlInstellingen.TabIndex = 0
        '
        'TabSimulaties
        '
        Me.TabSimulaties.BackColor = System.Drawing.Color.White
        Me.TabSimulaties.Controls.Add(Me.LabelAantalSims)
        Me.TabSimulaties.Controls.Add(Me.Label1)
        Me.TabSimulaties.Controls.Add(Me.TrackBarNumSims)
        Me.TabSimulaties.Location = New System.Drawing.Point(4, 25)
        Me.TabSimulaties.Name = "TabSimulaties"
        Me.TabSimulaties.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSimulaties.Size = New System.Drawing.Size(592, 124)
        Me.TabSimulaties.TabIndex = 0
        Me.TabSimulaties.Text = "Variabele rente"
        '
        'LabelAantalSims
        '
        Me.LabelAantalSims.AutoSize = True
        Me.LabelAantalSims.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAantalSims.Location = New System.Drawing.Point(449, 16)
        Me.LabelAantalSims.Name = "LabelAantalSims"
        Me.LabelAantalSims.Size = New System.Drawing.Size(128, 17)
        Me.LabelAantalSims.TabIndex = 2
        Me.LabelAantalSims.Text = "LabelAantalSims"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Aantal simulaties"
        '
        'TrackBarNumSims
        '
        Me.TrackBarNumSims.BackColor = System.Drawing.Color.White
        Me.TrackBarNumSims.LargeChange = 1
        Me.TrackBarNumSims.Location = New System.Drawing.Point(164, 14)
        Me.TrackBarNumSims.Maximum = 3
        Me.TrackBarNumSims.Name = "TrackBarNumSims"
        Me.TrackBarNumSims.Size = New System.Drawing.Size(284, 56)
        Me.TrackBarNumSims.TabIndex = 0
        '
        'FormInstellingen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(600, 153)
        Me.Controls.Add(Me.TabControlInstellingen)
        Me.MinimumSize = New System.Drawing.Size(618, 200)
        Me.Name = "FormInstellingen"
        Me.ShowIcon = False
        Me.Text = "Instellingen"
        Me.TabControlInstellingen.ResumeLayout(False)
        Me.TabSimulaties.ResumeLayout(False)
        Me.TabSimulaties.PerformLayout()
        CType(Me.TrackBarNumSims, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlInstellingen As System.Windows.Forms.TabControl
    Friend WithEvents TabSimulaties As System.Windows.Forms.TabPage
    Friend WithEvents LabelAantalSims As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBarNumSims As System.Windows.Forms.TrackBar

End Class
