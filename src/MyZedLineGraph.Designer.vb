Partial Class MyZedLineGraph
    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents zg As ZedGraph.ZedGraphControl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.zg = New ZedGraph.ZedGraphControl
        Me.SuspendLayout()
        '
        'zg
        '
        Me.zg.BackColor = System.Drawing.SystemColors.HighlightText
        Me.zg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zg.IsEnableHPan = True
        Me.zg.IsEnableVPan = True
        Me.zg.IsEnableZoom = True
        Me.zg.IsScrollY2 = False
        Me.zg.IsShowContextMenu = True
        Me.zg.IsShowHScrollBar = False
        Me.zg.IsShowPointValues = False
        Me.zg.IsShowVScrollBar = False
        Me.zg.IsZoomOnMouseCenter = False
        Me.zg.Location = New System.Drawing.Point(0, 0)
        Me.zg.Name = "zg"
        Me.zg.PanButtons = System.Windows.Forms.MouseButtons.Left
        Me.zg.PanButtons2 = System.Windows.Forms.MouseButtons.Middle
        Me.zg.PanModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zg.PointDateFormat = "g"
        Me.zg.PointValueFormat = "G"
        Me.zg.ScrollMaxX = 0
        Me.zg.ScrollMaxY = 0
        Me.zg.ScrollMaxY2 = 0
        Me.zg.ScrollMinX = 0
        Me.zg.ScrollMinY = 0
        Me.zg.ScrollMinY2 = 0
        Me.zg.Size = New System.Drawing.Size(500, 400)
        Me.zg.TabIndex = 0
        Me.zg.ZoomButtons = System.Windows.Forms.MouseButtons.Left
        Me.zg.ZoomButtons2 = System.Windows.Forms.MouseButtons.None
        Me.zg.ZoomModifierKeys = System.Windows.Forms.Keys.None
        Me.zg.ZoomModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zg.ZoomStepFraction = 0.1
        '
        'MyZedGraph
        '
        Me.Controls.Add(Me.zg)
        Me.Name = "MyZedGraph"
        Me.Size = New System.Drawing.Size(500, 400)
        Me.ResumeLayout(False)
    End Sub

End Class
