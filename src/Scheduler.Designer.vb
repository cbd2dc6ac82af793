<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Scheduler
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Scheduler))
        Me.RowContainer = New System.Windows.Forms.FlowLayoutPanel()
        Me.ContextMenuBlock = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.WijzigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DupliceerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandaardLooptijdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JaarToolStripMenuItem1jaar = New System.Windows.Forms.ToolStripMenuItem()
        Me.JaarToolStripMenuItem5jaar = New System.Windows.Forms.ToolStripMenuItem()
        Me.JaarToolStripMenuItem10jaar = New System.Windows.Forms.ToolStripMenuItem()
        Me.JaarToolStripMenuItem20jaar = New System.Windows.Forms.ToolStripMenuItem()
        Me.JaarToolStripMenuItem30jaar = New System.Windows.Forms.ToolStripMenuItem()
        Me.VeranderTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnuitairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AflossingsvrijToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenteTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VariabelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuRow = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VoegHypotheekperiodeToeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerwijderDezeHypotheekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DupliceerDezeHypotheekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuContainer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VoegHypotheekToeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxHypotheekSom = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxWaardeWoning = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonBereken = New System.Windows.Forms.Button()
        Me.ButtonCopyDown = New System.Windows.Forms.Button()
        Me.ButtonCopyUp = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.InstellingenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BestandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpslaanAlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpslaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfsluitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDocumentatieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverDeHypotheekverkennerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxVariabeleRente = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxDertigVastRente = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.ContextMenuBlock.SuspendLayout()
        Me.ContextMenuRow.SuspendLayout()
        Me.ContextMenuContainer.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RowContainer
        '
        Me.RowContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RowContainer.AutoScroll = True
        Me.RowContainer.AutoScrollMargin = New System.Drawing.Size(20, 20)
        Me.RowContainer.BackColor = System.Drawing.Color.White
        Me.RowContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RowContainer.Location = New System.Drawing.Point(13, 154)
        Me.RowContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.RowContainer.Name = "RowContainer"
        Me.RowContainer.Size = New System.Drawing.Size(1416, 639)
        Me.RowContainer.TabIndex = 4
        '
        'ContextMenuBlock
        '
        Me.ContextMenuBlock.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuBlock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WijzigToolStripMenuItem, Me.DupliceerToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.StandaardLooptijdToolStripMenuItem, Me.VeranderTypeToolStripMenuItem, Me.RenteTypeToolStripMenuItem})
        Me.ContextMenuBlock.Name = "ContextMenuStrip1"
        Me.ContextMenuBlock.Size = New System.Drawing.Size(204, 148)
        '
        'WijzigToolStripMenuItem
        '
        Me.WijzigToolStripMenuItem.Name = "WijzigToolStripMenuItem"
        Me.WijzigToolStripMenuItem.Size = New System.Drawing.Size(203, 24)
        Me.WijzigToolStripMenuItem.Text = "Wijzig"
        '
        'DupliceerToolStripMenuItem
        '
        Me.DupliceerToolStripMenuItem.Name = "DupliceerToolStripMenuItem"
        Me.DupliceerToolStripMenuItem.Size = New System.Drawing.Size(203, 24)
        Me.DupliceerToolStripMenuItem.Text = "Dupliceer"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(203, 24)
        Me.DeleteToolStripMenuItem.Text = "Verwijder"
        '
        'StandaardLooptijdToolStripMenuItem
        '
        Me.StandaardLooptijdToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JaarToolStripMenuItem1jaar, Me.JaarToolStripMenuItem5jaar, Me.JaarToolStripMenuItem10jaar, Me.JaarToolStripMenuItem20jaar, Me.JaarToolStripMenuItem30jaar})
        Me.StandaardLooptijdToolStripMenuItem.Name = "StandaardLooptijdToolStripMenuItem"
        Me.StandaardLooptijdToolStripMenuItem.Size = New System.Drawing.Size(203, 24)
        Me.StandaardLooptijdToolStripMenuItem.Text = "Standaard looptijd"
        '
        'JaarToolStripMenuItem1jaar
        '
        Me.JaarToolStripMenuItem1jaar.Name = "JaarToolStripMenuItem1jaar"
        Me.JaarToolStripMenuItem1jaar.Size = New System.Drawing.Size(137, 26)
        Me.JaarToolStripMenuItem1jaar.Text = "1 jaar"
        '
        'JaarToolStripMenuItem5jaar
        '
        Me.JaarToolStripMenuItem5jaar.Name = "JaarToolStripMenuItem5jaar"
        Me.JaarToolStripMenuItem5jaar.Size = New System.Drawing.Size(137, 26)
        Me.JaarToolStripMenuItem5jaar.Text = "5 jaar"
        '
        'JaarToolStripMenuItem10jaar
        '
        Me.JaarToolStripMenuItem10jaar.Name = "JaarToolStripMenuItem10jaar"
        Me.JaarToolStripMenuItem10jaar.Size = New System.Drawing.Size(137, 26)
        Me.JaarToolStripMenuItem10jaar.Text = "10 jaar"
        '
        'JaarToolStripMenuItem20jaar
        '
        Me.JaarToolStripMenuItem20jaar.Name = "JaarToolStripMenuItem20jaar"
        Me.JaarToolStripMenuItem20jaar.Size = New System.Drawing.Size(137, 26)
        Me.JaarToolStripMenuItem20jaar.Text = "20 jaar"
        '
        'JaarToolStripMenuItem30jaar
        '
        Me.JaarToolStripMenuItem30jaar.Name = "JaarToolStripMenuItem30jaar"
        Me.JaarToolStripMenuItem30jaar.Size = New System.Drawing.Size(137, 26)
        Me.JaarToolStripMenuItem30jaar.Text = "30 jaar"
        '
        'VeranderTypeToolStripMenuItem
        '
        Me.VeranderTypeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnnuitairToolStripMenuItem, Me.LineairToolStripMenuItem, Me.AflossingsvrijToolStripMenuItem})
        Me.VeranderTypeToolStripMenuItem.Name = "VeranderTypeToolStripMenuItem"
        Me.VeranderTypeToolStripMenuItem.Size = New System.Drawing.Size(203, 24)
        Me.VeranderTypeToolStripMenuItem.Text = "Verander type"
        '
        'AnnuitairToolStripMenuItem
        '
        Me.AnnuitairToolStripMenuItem.Name = "AnnuitairToolStripMenuItem"
        Me.AnnuitairToolStripMenuItem.Size = New System.Drawing.Size(173, 26)
        Me.AnnuitairToolStripMenuItem.Text = "Annuitair"
        '
        'LineairToolStripMenuItem
        '
        Me.LineairToolStripMenuItem.Name = "LineairToolStripMenuItem"
        Me.LineairToolStripMenuItem.Size = New System.Drawing.Size(173, 26)
        Me.LineairToolStripMenuItem.Text = "Lineair"
        '
        'AflossingsvrijToolStripMenuItem
        '
        Me.AflossingsvrijToolStripMenuItem.Name = "AflossingsvrijToolStripMenuItem"
        Me.AflossingsvrijToolStripMenuItem.Size = New System.Drawing.Size(173, 26)
        Me.AflossingsvrijToolStripMenuItem.Text = "Aflossingvrij"
        '
        'RenteTypeToolStripMenuItem
        '
        Me.RenteTypeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VastToolStripMenuItem, Me.VariabelToolStripMenuItem1})
        Me.RenteTypeToolStripMenuItem.Name = "RenteTypeToolStripMenuItem"
        Me.RenteTypeToolStripMenuItem.Size = New System.Drawing.Size(203, 24)
        Me.RenteTypeToolStripMenuItem.Text = "Rente type"
        '
        'VastToolStripMenuItem
        '
        Me.VastToolStripMenuItem.Name = "VastToolStripMenuItem"
        Me.VastToolStripMenuItem.Size = New System.Drawing.Size(147, 26)
        Me.VastToolStripMenuItem.Text = "Vast"
        '
        'VariabelToolStripMenuItem1
        '
        Me.VariabelToolStripMenuItem1.Name = "VariabelToolStripMenuItem1"
        Me.VariabelToolStripMenuItem1.Size = New System.Drawing.Size(147, 26)
        Me.VariabelToolStripMenuItem1.Text = "Variabel"
        '
        'ContextMenuRow
        '
        Me.ContextMenuRow.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuRow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoegHypotheekperiodeToeToolStripMenuItem, Me.VerwijderDezeHypotheekToolStripMenuItem, Me.DupliceerDezeHypotheekToolStripMenuItem})
        Me.ContextMenuRow.Name = "ContextMenuRow"
        Me.ContextMenuRow.Size = New System.Drawing.Size(265, 76)
        '
        'VoegHypotheekperiodeToeToolStripMenuItem
        '
        Me.VoegHypotheekperiodeToeToolStripMenuItem.Name = "VoegHypotheekperiodeToeToolStripMenuItem"
        Me.VoegHypotheekperiodeToeToolStripMenuItem.Size = New System.Drawing.Size(264, 24)
        Me.VoegHypotheekperiodeToeToolStripMenuItem.Text = "Voeg hypotheekperiode toe"
        '
        'VerwijderDezeHypotheekToolStripMenuItem
        '
        Me.VerwijderDezeHypotheekToolStripMenuItem.Name = "VerwijderDezeHypotheekToolStripMenuItem"
        Me.VerwijderDezeHypotheekToolStripMenuItem.Size = New System.Drawing.Size(264, 24)
        Me.VerwijderDezeHypotheekToolStripMenuItem.Text = "Verwijder deze hypotheek"
        '
        'DupliceerDezeHypotheekToolStripMenuItem
        '
        Me.DupliceerDezeHypotheekToolStripMenuItem.Name = "DupliceerDezeHypotheekToolStripMenuItem"
        Me.DupliceerDezeHypotheekToolStripMenuItem.Size = New System.Drawing.Size(264, 24)
        Me.DupliceerDezeHypotheekToolStripMenuItem.Text = "Dupliceer deze hypotheek"
        '
        'ContextMenuContainer
        '
        Me.ContextMenuContainer.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuContainer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoegHypotheekToeToolStripMenuItem})
        Me.ContextMenuContainer.Name = "ContextMenuContainer"
        Me.ContextMenuContainer.Size = New System.Drawing.Size(213, 28)
        '
        'VoegHypotheekToeToolStripMenuItem
        '
        Me.VoegHypotheekToeToolStripMenuItem.Name = "VoegHypotheekToeToolStripMenuItem"
        Me.VoegHypotheekToeToolStripMenuItem.Size = New System.Drawing.Size(212, 24)
        Me.VoegHypotheekToeToolStripMenuItem.Text = "Voeg hypotheek toe"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Hypotheeksom"
        '
        'TextBoxHypotheekSom
        '
        Me.TextBoxHypotheekSom.Location = New System.Drawing.Point(222, 69)
        Me.TextBoxHypotheekSom.Name = "TextBoxHypotheekSom"
        Me.TextBoxHypotheekSom.Size = New System.Drawing.Size(168, 22)
        Me.TextBoxHypotheekSom.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Hypotheek scenario's"
        '
        'TextBoxWaardeWoning
        '
        Me.TextBoxWaardeWoning.Location = New System.Drawing.Point(222, 94)
        Me.TextBoxWaardeWoning.Name = "TextBoxWaardeWoning"
        Me.TextBoxWaardeWoning.Size = New System.Drawing.Size(168, 22)
        Me.TextBoxWaardeWoning.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Waarde van de woning"
        '
        'ButtonBereken
        '
        Me.ButtonBereken.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBereken.Location = New System.Drawing.Point(1328, 94)
        Me.ButtonBereken.Name = "ButtonBereken"
        Me.ButtonBereken.Size = New System.Drawing.Size(101, 23)
        Me.ButtonBereken.TabIndex = 11
        Me.ButtonBereken.Text = "Bereken"
        Me.ButtonBereken.UseVisualStyleBackColor = True
        '
        'ButtonCopyDown
        '
        Me.ButtonCopyDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCopyDown.Location = New System.Drawing.Point(396, 69)
        Me.ButtonCopyDown.Name = "ButtonCopyDown"
        Me.ButtonCopyDown.Size = New System.Drawing.Size(20, 22)
        Me.ButtonCopyDown.TabIndex = 12
        Me.ButtonCopyDown.Text = "↓"
        Me.ButtonCopyDown.UseVisualStyleBackColor = True
        '
        'ButtonCopyUp
        '
        Me.ButtonCopyUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCopyUp.Location = New System.Drawing.Point(396, 94)
        Me.ButtonCopyUp.Name = "ButtonCopyUp"
        Me.ButtonCopyUp.Size = New System.Drawing.Size(20, 22)
        Me.ButtonCopyUp.TabIndex = 13
        Me.ButtonCopyUp.Text = "↑"
        Me.ButtonCopyUp.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InstellingenToolStripMenuItem, Me.BestandToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1447, 28)
        Me.MenuStrip1.TabIndex = 14
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'InstellingenToolStripMenuItem
        '
        Me.InstellingenToolStripMenuItem.Name = "InstellingenToolStripMenuItem"
        Me.InstellingenToolStripMenuItem.Size = New System.Drawing.Size(99, 24)
        Me.InstellingenToolStripMenuItem.Text = "Instellingen"
        '
        'BestandToolStripMenuItem
        '
        Me.BestandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.OpslaanAlsToolStripMenuItem, Me.OpslaanToolStripMenuItem, Me.AfsluitenToolStripMenuItem})
        Me.BestandToolStripMenuItem.Name = "BestandToolStripMenuItem"
        Me.BestandToolStripMenuItem.Size = New System.Drawing.Size(76, 24)
        Me.BestandToolStripMenuItem.Text = "Bestand"
        Me.BestandToolStripMenuItem.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'OpslaanAlsToolStripMenuItem
        '
        Me.OpslaanAlsToolStripMenuItem.Name = "OpslaanAlsToolStripMenuItem"
        Me.OpslaanAlsToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.OpslaanAlsToolStripMenuItem.Text = "Opslaan als..."
        Me.OpslaanAlsToolStripMenuItem.Visible = False
        '
        'OpslaanToolStripMenuItem
        '
        Me.OpslaanToolStripMenuItem.Name = "OpslaanToolStripMenuItem"
        Me.OpslaanToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.OpslaanToolStripMenuItem.Text = "Opslaan"
        '
        'AfsluitenToolStripMenuItem
        '
        Me.AfsluitenToolStripMenuItem.Name = "AfsluitenToolStripMenuItem"
        Me.AfsluitenToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.AfsluitenToolStripMenuItem.Text = "Afsluiten"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenDocumentatieToolStripMenuItem, Me.OverDeHypotheekverkennerToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(55, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'OpenDocumentatieToolStripMenuItem
        '
        Me.OpenDocumentatieToolStripMenuItem.Name = "OpenDocumentatieToolStripMenuItem"
        Me.OpenDocumentatieToolStripMenuItem.Size = New System.Drawing.Size(298, 26)
        Me.OpenDocumentatieToolStripMenuItem.Text = "Open documentatie"
        '
        'OverDeHypotheekverkennerToolStripMenuItem
        '
        Me.OverDeHypotheekverkennerToolStripMenuItem.Name = "OverDeHypotheekverkennerToolStripMenuItem"
        Me.OverDeHypotheekverkennerToolStripMenuItem.Size = New System.Drawing.Size(298, 26)
        Me.OverDeHypotheekverkennerToolStripMenuItem.Text = "Over ""De Hypotheekverkenner"""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 24)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Mijn hypotheek"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(470, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(336, 24)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Huidige rentestand (voor simulatie)"
        '
        'TextBoxVariabeleRente
        '
        Me.TextBoxVariabeleRente.Location = New System.Drawing.Point(681, 69)
        Me.TextBoxVariabeleRente.Name = "TextBoxVariabeleRente"
        Me.TextBoxVariabeleRente.Size = New System.Drawing.Size(168, 22)
        Me.TextBoxVariabeleRente.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(477, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 17)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Variabel rentetarief  (%)"
        '
        'TextBoxDertigVastRente
        '
        Me.TextBoxDertigVastRente.Location = New System.Drawing.Point(681, 94)
        Me.TextBoxDertigVastRente.Name = "TextBoxDertigVastRente"
        Me.TextBoxDertigVastRente.Size = New System.Drawing.Size(168, 22)
        Me.TextBoxDertigVastRente.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(477, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(194, 17)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Rente bij 30 jaar vast (%)"
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Location = New System.Drawing.Point(1167, 133)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LabelStatus.Size = New System.Drawing.Size(262, 17)
        Me.LabelStatus.TabIndex = 21
        Me.LabelStatus.Text = "Hypotheekberekening 10 000 uit 10 000"
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Scheduler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1447, 806)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.TextBoxDertigVastRente)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxVariabeleRente)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ButtonCopyUp)
        Me.Controls.Add(Me.ButtonCopyDown)
        Me.Controls.Add(Me.ButtonBereken)
        Me.Controls.Add(Me.TextBoxWaardeWoning)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxHypotheekSom)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RowContainer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Scheduler"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "De Hypotheekverkenner"
        Me.ContextMenuBlock.ResumeLayout(False)
        Me.ContextMenuRow.ResumeLayout(False)
        Me.ContextMenuContainer.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RowContainer As FlowLayoutPanel
    Friend WithEvents ContextMenuBlock As ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VeranderTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnnuitairToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LineairToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AflossingsvrijToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StandaardLooptijdToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JaarToolStripMenuItem1jaar As ToolStripMenuItem
    Friend WithEvents JaarToolStripMenuItem10jaar As ToolStripMenuItem
    Friend WithEvents JaarToolStripMenuItem20jaar As ToolStripMenuItem
    Friend WithEvents JaarToolStripMenuItem30jaar As ToolStripMenuItem
    Friend WithEvents JaarToolStripMenuItem5jaar As ToolStripMenuItem
    Friend WithEvents ContextMenuRow As ContextMenuStrip
    Friend WithEvents VoegHypotheekperiodeToeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerwijderDezeHypotheekToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuContainer As ContextMenuStrip
    Friend WithEvents VoegHypotheekToeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxHypotheekSom As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxWaardeWoning As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents DupliceerDezeHypotheekToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonBereken As Button
    Friend WithEvents ButtonCopyDown As Button
    Friend WithEvents ButtonCopyUp As Button
    Friend WithEvents WijzigToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenteTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VastToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VariabelToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DupliceerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents BestandToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpslaanAlsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpslaanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AfsluitenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InstellingenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenDocumentatieToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OverDeHypotheekverkennerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxVariabeleRente As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxDertigVastRente As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents LabelStatus As Label
End Class
