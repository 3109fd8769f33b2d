Partial Class frmCalendar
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

    Friend WithEvents CalendarMonth1 As TheMoneyProgram.CalendarMonth

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CalendarMonth1 = New TheMoneyProgram.CalendarMonth
        Me.SuspendLayout()
        '
        'CalendarMonth1
        '
        Me.CalendarMonth1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalendarMonth1.BackColour = System.Drawing.Color.FromArgb(219, 238, 217)
        Me.CalendarMonth1.DayTitleBackColour = System.Drawing.Color.FromArgb(83, 183, 83)
        Me.CalendarMonth1.DisplayMonth = 1
        Me.CalendarMonth1.DisplayYear = 2006
        Me.CalendarMonth1.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.CalendarMonth1.ForeColour = System.Drawing.Color.Black
        Me.CalendarMonth1.LineWidth = 1
        Me.CalendarMonth1.Location = New System.Drawing.Point(4, 4)
        Me.CalendarMonth1.Name = "CalendarMonth1"
        Me.CalendarMonth1.NonCurrentBackColour = System.Drawing.Color.FromArgb(166, 212, 163)
        Me.CalendarMonth1.Size = New System.Drawing.Size(736, 480)
        Me.CalendarMonth1.TabIndex = 0
        Me.CalendarMonth1.TodayBackColour = System.Drawing.Color.White
        '
        'frmCalendar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(744, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.CalendarMonth1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalendar"
        Me.Text = "Calendar"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
End Class
