Partial Class frmBalance
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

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

    Friend WithEvents MyZedLineGraph1 As MyZedLineGraph
    Friend WithEvents comAccounts As System.Windows.Forms.ComboBox
    Friend WithEvents comTime As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MyZedLineGraph1 = New MyZedLineGraph
        Me.comAccounts = New System.Windows.Forms.ComboBox
        Me.comTime = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'MyZedLineGraph1
        '
        Me.MyZedLineGraph1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyZedLineGraph1.Location = New System.Drawing.Point(4, 36)
        Me.MyZedLineGraph1.MyGraphTitle = "Title"
        Me.MyZedLineGraph1.MyIsShowPointValues = False
        Me.MyZedLineGraph1.MyXaxisGridColor = System.Drawing.Color.Black
        Me.MyZedLineGraph1.MyXaxisTitle = "X-Axis"
        Me.MyZedLineGraph1.MyYaxisGridColor = System.Drawing.Color.Black
        Me.MyZedLineGraph1.MyYaxisTitle = "Y-Axis"
        Me.MyZedLineGraph1.Name = "MyZedLineGraph1"
        Me.MyZedLineGraph1.Size = New System.Drawing.Size(552, 412)
        Me.MyZedLineGraph1.TabIndex = 0
        '
        'comAccounts
        '
        Me.comAccounts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comAccounts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comAccounts.Location = New System.Drawing.Point(4, 8)
        Me.comAccounts.Name = "comAccounts"
        Me.comAccounts.Size = New System.Drawing.Size(164, 22)
        Me.comAccounts.TabIndex = 4
        '
        'comTime
        '
        Me.comTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comTime.Items.AddRange(New Object() {"1 week", "2 weeks", "1 month", "2 months", "3 months", "6 months", "1 year", "User Defined"})
        Me.comTime.Location = New System.Drawing.Point(416, 8)
        Me.comTime.Name = "comTime"
        Me.comTime.Size = New System.Drawing.Size(136, 22)
        Me.comTime.TabIndex = 6
        '
        'frmBalance
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.comTime)
        Me.Controls.Add(Me.comAccounts)
        Me.Controls.Add(Me.MyZedLineGraph1)
        Me.Name = "frmBalance"
        Me.Text = "frmBalance"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
End Class
