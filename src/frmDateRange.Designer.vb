<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateRange
Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	'This call is required by the Windows Form Designer.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DateTimePickerFrom = New System.Windows.Forms.DateTimePicker
        Me.DateTimePickerTo = New System.Windows.Forms.DateTimePicker
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.comPeriod = New System.Windows.Forms.ComboBox
        Me.comDateRangeType = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'DateTimePickerFrom
        '
        Me.DateTimePickerFrom.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerFrom.Location = New System.Drawing.Point(73, 56)
        Me.DateTimePickerFrom.Name = "DateTimePickerFrom"
        Me.DateTimePickerFrom.Size = New System.Drawing.Size(96, 21)
        Me.DateTimePickerFrom.TabIndex = 0
        '
        'DateTimePickerTo
        '
        Me.DateTimePickerTo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerTo.Location = New System.Drawing.Point(260, 56)
        Me.DateTimePickerTo.Name = "DateTimePickerTo"
        Me.DateTimePickerTo.Size = New System.Drawing.Size(96, 21)
        Me.DateTimePickerTo.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(24, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(224, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(104, 84)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(24, 20)
        Me.lblTo.TabIndex = 4
        Me.lblTo.Text = "to"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(4, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(360, 36)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Enter your range of dates..."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'comPeriod
        '
        Me.comPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comPeriod.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comPeriod.Items.AddRange(New Object() {"1 week", "2 weeks", "1 month", "2 months", "3 months", "6 months", "1 year"})
        Me.comPeriod.Location = New System.Drawing.Point(52, 188)
        Me.comPeriod.Name = "comPeriod"
        Me.comPeriod.Size = New System.Drawing.Size(112, 23)
        Me.comPeriod.TabIndex = 6
        '
        'comDateRangeType
        '
        Me.comDateRangeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comDateRangeType.Location = New System.Drawing.Point(68, 108)
        Me.comDateRangeType.Name = "comDateRangeType"
        Me.comDateRangeType.Size = New System.Drawing.Size(108, 22)
        Me.comDateRangeType.TabIndex = 7
        '
        'frmDateRange
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(402, 292)
        Me.ControlBox = False
        Me.Controls.Add(Me.comDateRangeType)
        Me.Controls.Add(Me.comPeriod)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.DateTimePickerTo)
        Me.Controls.Add(Me.DateTimePickerFrom)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmDateRange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dates"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DateTimePickerFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents comPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents comDateRangeType As System.Windows.Forms.ComboBox
    Friend WithEvents lblTo As System.Windows.Forms.Label

End Class
