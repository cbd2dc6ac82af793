<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GraphsOverview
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
        Dim ChartArea9 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend9 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphsOverview))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabSamenvatting = New System.Windows.Forms.TabPage()
        Me.ComboGraphType = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ChartResults = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DataGridViewSamenvatting = New System.Windows.Forms.DataGridView()
        Me.colScenario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotaleLooptijd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinMaand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMaxMaand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRenteTotaal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotaal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabScenario = New System.Windows.Forms.TabPage()
        Me.SummaryFlowLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.ComboScenarioType = New System.Windows.Forms.ComboBox()
        Me.ComboScenario = New System.Windows.Forms.ComboBox()
        Me.ChartScenario = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabRente = New System.Windows.Forms.TabPage()
        Me.ChartShortTerm = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabControl.SuspendLayout()
        Me.TabSamenvatting.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ChartResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewSamenvatting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabScenario.SuspendLayout()
        CType(Me.ChartScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabRente.SuspendLayout()
        CType(Me.ChartShortTerm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.TabSamenvatting)
        Me.TabControl.Controls.Add(Me.TabScenario)
        Me.TabControl.Controls.Add(Me.TabRente)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(1380, 906)
        Me.TabControl.TabIndex = 0
        '
        'TabSamenvatting
        '
        Me.TabSamenvatting.Controls.Add(Me.ComboGraphType)
        Me.TabSamenvatting.Controls.Add(Me.SplitContainer1)
        Me.TabSamenvatting.Location = New System.Drawing.Point(4, 25)
        Me.TabSamenvatting.Name = "TabSamenvatting"
        Me.TabSamenvatting.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSamenvatting.Size = New System.Drawing.Size(1372, 877)
        Me.TabSamenvatting.TabIndex = 0
        Me.TabSamenvatting.Text = "Samenvatting"
        Me.TabSamenvatting.UseVisualStyleBackColor = True
        '
        'ComboGraphType
        '
        Me.ComboGraphType.FormattingEnabled = True
        Me.ComboGraphType.Items.AddRange(New Object() {"Hypotheekwaarde", "Maandbedrag", "Rente per maand", "Aflossing per maand"})
        Me.ComboGraphType.Location = New System.Drawing.Point(89, 6)
        Me.ComboGraphType.Name = "ComboGraphType"
        Me.ComboGraphType.Size = New System.Drawing.Size(197, 24)
        Me.ComboGraphType.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 43)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChartResults)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridViewSamenvatting)
        Me.SplitContainer1.Size = New System.Drawing.Size(1365, 831)
        Me.SplitContainer1.SplitterDistance = 394
        Me.SplitContainer1.TabIndex = 0
        '
        'ChartResults
        '
        ChartArea9.Name = "ChartArea1"
        Me.ChartResults.ChartAreas.Add(ChartArea9)
        Me.ChartResults.Dock = System.Windows.Forms.DockStyle.Fill
        Legend9.Name = "Legend1"
        Me.ChartResults.Legends.Add(Legend9)
        Me.ChartResults.Location = New System.Drawing.Point(0, 0)
        Me.ChartResults.Name = "ChartResults"
        Series9.ChartArea = "ChartArea1"
        Series9.Legend = "Legend1"
        Series9.Name = "Series1"
        Me.ChartResults.Series.Add(Series9)
        Me.ChartResults.Size = New System.Drawing.Size(1365, 394)
        Me.ChartResults.TabIndex = 0
        Me.ChartResults.Text = "Chart1"
        '
        'DataGridViewSamenvatting
        '
        Me.DataGridViewSamenvatting.AllowUserToAddRows = False
        Me.DataGridViewSamenvatting.AllowUserToDeleteRows = False
        Me.DataGridViewSamenvatting.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewSamenvatting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSamenvatting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colScenario, Me.colTotaleLooptijd, Me.colMinMaand, Me.colMaxMaand, Me.colRenteTotaal, Me.colTotaal})
        Me.DataGridViewSamenvatting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewSamenvatting.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewSamenvatting.Name = "DataGridViewSamenvatting"
        Me.DataGridViewSamenvatting.RowHeadersWidth = 51
        Me.DataGridViewSamenvatting.RowTemplate.Height = 24
        Me.DataGridViewSamenvatting.Size = New System.Drawing.Size(1365, 433)
        Me.DataGridViewSamenvatting.TabIndex = 0
        '
        'colScenario
        '
        Me.colScenario.HeaderText = "Scenario"
        Me.colScenario.MinimumWidth = 6
        Me.colScenario.Name = "colScenario"
        Me.colScenario.ReadOnly = True
        '
        'colTotaleLooptijd
        '
        Me.colTotaleLooptijd.HeaderText = "Looptijd (mnd)"
        Me.colTotaleLooptijd.MinimumWidth = 6
        Me.colTotaleLooptijd.Name = "colTotaleLooptijd"
        Me.colTotaleLooptijd.ReadOnly = True
        Me.colTotaleLooptijd.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colTotaleLooptijd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colMinMaand
        '
        Me.colMinMaand.HeaderText = "Min. per maand"
        Me.colMinMaand.MinimumWidth = 6
        Me.colMinMaand.Name = "colMinMaand"
        Me.colMinMaand.ReadOnly = True
        Me.colMinMaand.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMinMaand.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colMaxMaand
        '
        Me.colMaxMaand.HeaderText = "Max. per maand"
        Me.colMaxMaand.MinimumWidth = 6
        Me.colMaxMaand.Name = "colMaxMaand"
        Me.colMaxMaand.ReadOnly = True
        Me.colMaxMaand.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMaxMaand.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRenteTotaal
        '
        Me.colRenteTotaal.HeaderText = "Totale rente"
        Me.colRenteTotaal.MinimumWidth = 6
        Me.colRenteTotaal.Name = "colRenteTotaal"
        Me.colRenteTotaal.ReadOnly = True
        Me.colRenteTotaal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRenteTotaal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colTotaal
        '
        Me.colTotaal.HeaderText = "Totale som (hypotheek + rente)"
        Me.colTotaal.MinimumWidth = 6
        Me.colTotaal.Name = "colTotaal"
        Me.colTotaal.ReadOnly = True
        Me.colTotaal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colTotaal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabScenario
        '
        Me.TabScenario.Controls.Add(Me.SummaryFlowLayout)
        Me.TabScenario.Controls.Add(Me.ComboScenarioType)
        Me.TabScenario.Controls.Add(Me.ComboScenario)
        Me.TabScenario.Controls.Add(Me.ChartScenario)
        Me.TabScenario.Location = New System.Drawing.Point(4, 25)
        Me.TabScenario.Name = "TabScenario"
        Me.TabScenario.Padding = New System.Windows.Forms.Padding(3)
        Me.TabScenario.Size = New System.Drawing.Size(1372, 877)
        Me.TabScenario.TabIndex = 2
        Me.TabScenario.Text = "Scenario"
        Me.TabScenario.UseVisualStyleBackColor = True
        '
        'SummaryFlowLayout
        '
        Me.SummaryFlowLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SummaryFlowLayout.AutoScroll = True
        Me.SummaryFlowLayout.Location = New System.Drawing.Point(9, 37)
        Me.SummaryFlowLayout.MinimumSize = New System.Drawing.Size(938, 100)
        Me.SummaryFlowLayout.Name = "SummaryFlowLayout"
        Me.SummaryFlowLayout.Size = New System.Drawing.Size(1355, 117)
        Me.SummaryFlowLayout.TabIndex = 3
        '
        'ComboScenarioType
        '
        Me.ComboScenarioType.FormattingEnabled = True
        Me.ComboScenarioType.Items.AddRange(New Object() {"Hypotheekwaarde", "Maandbedrag", "Rente per maand", "Aflossing per maand"})
        Me.ComboScenarioType.Location = New System.Drawing.Point(395, 6)
        Me.ComboScenarioType.Name = "ComboScenarioType"
        Me.ComboScenarioType.Size = New System.Drawing.Size(197, 24)
        Me.ComboScenarioType.TabIndex = 2
        '
        'ComboScenario
        '
        Me.ComboScenario.FormattingEnabled = True
        Me.ComboScenario.Location = New System.Drawing.Point(8, 6)
        Me.ComboScenario.Name = "ComboScenario"
        Me.ComboScenario.Size = New System.Drawing.Size(381, 24)
        Me.ComboScenario.TabIndex = 1
        '
        'ChartScenario
        '
        Me.ChartScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        ChartArea1.Name = "ChartArea1"
        Me.ChartScenario.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.ChartScenario.Legends.Add(Legend1)
        Me.ChartScenario.Location = New System.Drawing.Point(3, 160)
        Me.ChartScenario.Name = "ChartScenario"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.ChartScenario.Series.Add(Series1)
        Me.ChartScenario.Size = New System.Drawing.Size(1366, 714)
        Me.ChartScenario.TabIndex = 0
        Me.ChartScenario.Text = "ChartScenario"
        '
        'TabRente
        '
        Me.TabRente.Controls.Add(Me.ChartShortTerm)
        Me.TabRente.Location = New System.Drawing.Point(4, 25)
        Me.TabRente.Name = "TabRente"
        Me.TabRente.Size = New System.Drawing.Size(1372, 877)
        Me.TabRente.TabIndex = 1
        Me.TabRente.Text = "Rentesimulatie"
        Me.TabRente.UseVisualStyleBackColor = True
        '
        'ChartShortTerm
        '
        Me.ChartShortTerm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        ChartArea2.Name = "ChartArea1"
        Me.ChartShortTerm.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.ChartShortTerm.Legends.Add(Legend2)
        Me.ChartShortTerm.Location = New System.Drawing.Point(0, 0)
        Me.ChartShortTerm.Name = "ChartShortTerm"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.ChartShortTerm.Series.Add(Series2)
        Me.ChartShortTerm.Size = New System.Drawing.Size(1371, 877)
        Me.ChartShortTerm.TabIndex = 1
        Me.ChartShortTerm.Text = "ChartShortTerm"
        '
        'GraphsOverview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1379, 906)
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 600)
        Me.Name = "GraphsOverview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Resultaten"
        Me.TabControl.ResumeLayout(False)
        Me.TabSamenvatting.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ChartResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewSamenvatting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabScenario.ResumeLayout(False)
        CType(Me.ChartScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabRente.ResumeLayout(False)
        CType(Me.ChartShortTerm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl As TabControl
    Friend WithEvents TabSamenvatting As TabPage
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ChartResults As DataVisualization.Charting.Chart
    Friend WithEvents DataGridViewSamenvatting As DataGridView
    Friend WithEvents ComboGraphType As ComboBox
    Friend WithEvents colScenario As DataGridViewTextBoxColumn
    Friend WithEvents colTotaleLooptijd As DataGridViewTextBoxColumn
    Friend WithEvents colMinMaand As DataGridViewTextBoxColumn
    Friend WithEvents colMaxMaand As DataGridViewTextBoxColumn
    Friend WithEvents colRenteTotaal As DataGridViewTextBoxColumn
    Friend WithEvents colTotaal As DataGridViewTextBoxColumn
    Friend WithEvents TabRente As TabPage
    Friend WithEvents TabScenario As TabPage
    Friend WithEvents ComboScenario As ComboBox
    Friend WithEvents ChartScenario As DataVisualization.Charting.Chart
    Friend WithEvents ComboScenarioType As ComboBox
    Friend WithEvents ChartShortTerm As DataVisualization.Charting.Chart
    Friend WithEvents SummaryFlowLayout As FlowLayoutPanel
End Class
