Partial Class CalendarMonth
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents panelBack As System.Windows.Forms.Panel
    Friend WithEvents picPrev As System.Windows.Forms.PictureBox
    Friend WithEvents picNext As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CalendarMonth))
        Me.panelBack = New System.Windows.Forms.Panel
        Me.picPrev = New System.Windows.Forms.PictureBox
        Me.picNext = New System.Windows.Forms.PictureBox
        Me.panelBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelBack
        '
        Me.panelBack.BackColor = System.Drawing.Color.Black
        Me.panelBack.Controls.Add(Me.picPrev)
        Me.panelBack.Controls.Add(Me.picNext)
        Me.panelBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelBack.Location = New System.Drawing.Point(0, 0)
        Me.panelBack.Name = "panelBack"
        Me.panelBack.Size = New System.Drawing.Size(752, 432)
        Me.panelBack.TabIndex = 0
        '
        'picPrev
        '
        Me.picPrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPrev.Image = CType(resources.GetObject("picPrev.Image"), System.Drawing.Image)
        Me.picPrev.Location = New System.Drawing.Point(148, 56)
        Me.picPrev.Name = "picPrev"
        Me.picPrev.Size = New System.Drawing.Size(24, 20)
        Me.picPrev.TabIndex = 0
        Me.picPrev.TabStop = False
        '
        'picNext
        '
        Me.picNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNext.Image = CType(resources.GetObject("picNext.Image"), System.Drawing.Image)
        Me.picNext.Location = New System.Drawing.Point(224, 64)
        Me.picNext.Name = "picNext"
        Me.picNext.Size = New System.Drawing.Size(24, 20)
        Me.picNext.TabIndex = 1
        Me.picNext.TabStop = False
        '
        'CalendarMonth
        '
        Me.Controls.Add(Me.panelBack)
        Me.Name = "CalendarMonth"
        Me.Size = New System.Drawing.Size(752, 432)
        Me.panelBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
