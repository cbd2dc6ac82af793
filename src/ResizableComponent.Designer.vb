<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ResizableComponent
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LabelCurrentLength = New System.Windows.Forms.Label()
        Me.LabelHypotheekType = New System.Windows.Forms.Label()
        Me.LabelRente = New System.Windows.Forms.Label()
        Me.RightEdge = New SchedulerDummy.ControlEdge()
        Me.LabelRenteType = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelCurrentLength
        '
        Me.LabelCurrentLength.AutoSize = True
        Me.LabelCurrentLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurrentLength.Location = New System.Drawing.Point(4, 25)
        Me.LabelCurrentLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCurrentLength.Name = "LabelCurrentLength"
        Me.LabelCurrentLength.Size = New System.Drawing.Size(58, 17)
        Me.LabelCurrentLength.TabIndex = 1
        Me.LabelCurrentLength.Text = "Looptijd"
        '
        'LabelHypotheekType
        '
        Me.LabelHypotheekType.AutoSize = True
        Me.LabelHypotheekType.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHypotheekType.Location = New System.Drawing.Point(4, 4)
        Me.LabelHypotheekType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelHypotheekType.Name = "LabelHypotheekType"
        Me.LabelHypotheekType.Size = New System.Drawing.Size(44, 17)
        Me.LabelHypotheekType.TabIndex = 2
        Me.LabelHypotheekType.Text = "Type"
        '
        'LabelRente
        '
        Me.LabelRente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelRente.AutoSize = True
        Me.LabelRente.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRente.Location = New System.Drawing.Point(4, 67)
        Me.LabelRente.Name = "LabelRente"
        Me.LabelRente.Size = New System.Drawing.Size(51, 17)
        Me.LabelRente.TabIndex = 3
        Me.LabelRente.Text = "Rente"
        '
        'RightEdge
        '
        Me.RightEdge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RightEdge.BackColor = System.Drawing.Color.Orange
        Me.RightEdge.Location = New System.Drawing.Point(342, 0)
        Me.RightEdge.Margin = New System.Windows.Forms.Padding(0)
        Me.RightEdge.MinimumSize = New System.Drawing.Size(5, 0)
        Me.RightEdge.Name = "RightEdge"
        Me.RightEdge.Size = New System.Drawing.Size(7, 87)
        Me.RightEdge.TabIndex = 0
        '
        'LabelRenteType
        '
        Me.LabelRenteType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelRenteType.AutoSize = True
        Me.LabelRenteType.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRenteType.Location = New System.Drawing.Point(4, 50)
        Me.LabelRenteType.Name = "LabelRenteType"
        Me.LabelRenteType.Size = New System.Drawing.Size(40, 17)
        Me.LabelRenteType.TabIndex = 4
        Me.LabelRenteType.Text = "Vast"
        '
        'ResizableComponent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Orange
        Me.Controls.Add(Me.LabelRenteType)
        Me.Controls.Add(Me.RightEdge)
        Me.Controls.Add(Me.LabelRente)
        Me.Controls.Add(Me.LabelHypotheekType)
        Me.Controls.Add(Me.LabelCurrentLength)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "ResizableComponent"
        Me.Size = New System.Drawing.Size(349, 87)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RightEdge As ControlEdge
    Friend WithEvents LabelCurrentLength As Label
    Friend WithEvents LabelHypotheekType As Label
    Friend WithEvents LabelRente As Label
    Friend WithEvents LabelRenteType As Label
End Class
