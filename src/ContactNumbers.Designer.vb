Partial Class ContactNumbers
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents lstNumbers As System.Windows.Forms.ListBox
    Friend WithEvents btnNumberAdd As System.Windows.Forms.Button
    Friend WithEvents btnNumberEdit As System.Windows.Forms.Button
    Friend WithEvents btnNumberDelete As System.Windows.Forms.Button
    Friend WithEvents btnNumberCancel As System.Windows.Forms.Button
    Friend WithEvents btnNumberUpdate As System.Windows.Forms.Button
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents radioMobile As System.Windows.Forms.RadioButton
    Friend WithEvents radioOther As System.Windows.Forms.RadioButton
    Friend WithEvents radioFax As System.Windows.Forms.RadioButton
    Friend WithEvents radioWork As System.Windows.Forms.RadioButton
    Friend WithEvents radioHome As System.Windows.Forms.RadioButton
    Friend WithEvents txtNumberOther As System.Windows.Forms.TextBox
    Friend WithEvents lblContactNums As System.Windows.Forms.Label
    Friend WithEvents PanelNumbers As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstNumbers = New System.Windows.Forms.ListBox
        Me.btnNumberAdd = New System.Windows.Forms.Button
        Me.btnNumberEdit = New System.Windows.Forms.Button
        Me.btnNumberDelete = New System.Windows.Forms.Button
        Me.btnNumberCancel = New System.Windows.Forms.Button
        Me.btnNumberUpdate = New System.Windows.Forms.Button
        Me.lblNumber = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.radioMobile = New System.Windows.Forms.RadioButton
        Me.txtNumberOther = New System.Windows.Forms.TextBox
        Me.radioOther = New System.Windows.Forms.RadioButton
        Me.radioFax = New System.Windows.Forms.RadioButton
        Me.radioWork = New System.Windows.Forms.RadioButton
        Me.radioHome = New System.Windows.Forms.RadioButton
        Me.lblContactNums = New System.Windows.Forms.Label
        Me.PanelNumbers = New System.Windows.Forms.Panel
        Me.PanelNumbers.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstNumbers
        '
        Me.lstNumbers.ItemHeight = 14
        Me.lstNumbers.Location = New System.Drawing.Point(112, 8)
        Me.lstNumbers.Name = "lstNumbers"
        Me.lstNumbers.Size = New System.Drawing.Size(152, 74)
        Me.lstNumbers.TabIndex = 0
        '
        'btnNumberAdd
        '
        Me.btnNumberAdd.Location = New System.Drawing.Point(284, 8)
        Me.btnNumberAdd.Name = "btnNumberAdd"
        Me.btnNumberAdd.Size = New System.Drawing.Size(68, 16)
        Me.btnNumberAdd.TabIndex = 7
        Me.btnNumberAdd.Text = "Add New"
        '
        'btnNumberEdit
        '
        Me.btnNumberEdit.Enabled = False
        Me.btnNumberEdit.Location = New System.Drawing.Point(284, 36)
        Me.btnNumberEdit.Name = "btnNumberEdit"
        Me.btnNumberEdit.Size = New System.Drawing.Size(68, 16)
        Me.btnNumberEdit.TabIndex = 8
        Me.btnNumberEdit.Text = "Edit"
        '
        'btnNumberDelete
        '
        Me.btnNumberDelete.Enabled = False
        Me.btnNumberDelete.Location = New System.Drawing.Point(284, 68)
        Me.btnNumberDelete.Name = "btnNumberDelete"
        Me.btnNumberDelete.Size = New System.Drawing.Size(68, 16)
        Me.btnNumberDelete.TabIndex = 9
        Me.btnNumberDelete.Text = "Delete"
        '
        'btnNumberCancel
        '
        Me.btnNumberCancel.Location = New System.Drawing.Point(362, 82)
        Me.btnNumberCancel.Name = "btnNumberCancel"
        Me.btnNumberCancel.Size = New System.Drawing.Size(76, 20)
        Me.btnNumberCancel.TabIndex = 23
        Me.btnNumberCancel.Text = "Cancel"
        '
        'btnNumberUpdate
        '
        Me.btnNumberUpdate.Location = New System.Drawing.Point(274, 82)
        Me.btnNumberUpdate.Name = "btnNumberUpdate"
        Me.btnNumberUpdate.Size = New System.Drawing.Size(76, 20)
        Me.btnNumberUpdate.TabIndex = 22
        Me.btnNumberUpdate.Text = "OK"
        '
        'lblNumber
        '
        Me.lblNumber.Location = New System.Drawing.Point(112, 48)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(84, 20)
        Me.lblNumber.TabIndex = 21
        Me.lblNumber.Text = "Number"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(204, 52)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(116, 20)
        Me.txtNumber.TabIndex = 20
        Me.txtNumber.Text = "txtNumber"
        '
        'radioMobile
        '
        Me.radioMobile.Location = New System.Drawing.Point(208, 16)
        Me.radioMobile.Name = "radioMobile"
        Me.radioMobile.Size = New System.Drawing.Size(60, 20)
        Me.radioMobile.TabIndex = 19
        Me.radioMobile.Text = "Mobile"
        '
        'txtNumberOther
        '
        Me.txtNumberOther.Enabled = False
        Me.txtNumberOther.Location = New System.Drawing.Point(336, 16)
        Me.txtNumberOther.Name = "txtNumberOther"
        Me.txtNumberOther.Size = New System.Drawing.Size(104, 20)
        Me.txtNumberOther.TabIndex = 18
        Me.txtNumberOther.Text = "txtNumberOther"
        '
        'radioOther
        '
        Me.radioOther.Location = New System.Drawing.Point(276, 16)
        Me.radioOther.Name = "radioOther"
        Me.radioOther.Size = New System.Drawing.Size(52, 20)
        Me.radioOther.TabIndex = 17
        Me.radioOther.Text = "Other"
        '
        'radioFax
        '
        Me.radioFax.Location = New System.Drawing.Point(152, 16)
        Me.radioFax.Name = "radioFax"
        Me.radioFax.Size = New System.Drawing.Size(48, 20)
        Me.radioFax.TabIndex = 16
        Me.radioFax.Text = "Fax"
        '
        'radioWork
        '
        Me.radioWork.Location = New System.Drawing.Point(88, 16)
        Me.radioWork.Name = "radioWork"
        Me.radioWork.Size = New System.Drawing.Size(56, 20)
        Me.radioWork.TabIndex = 15
        Me.radioWork.Text = "Work"
        '
        'radioHome
        '
        Me.radioHome.Location = New System.Drawing.Point(24, 16)
        Me.radioHome.Name = "radioHome"
        Me.radioHome.Size = New System.Drawing.Size(56, 20)
        Me.radioHome.TabIndex = 14
        Me.radioHome.Text = "Home"
        '
        'lblContactNums
        '
        Me.lblContactNums.Location = New System.Drawing.Point(12, 32)
        Me.lblContactNums.Name = "lblContactNums"
        Me.lblContactNums.Size = New System.Drawing.Size(92, 24)
        Me.lblContactNums.TabIndex = 15
        Me.lblContactNums.Text = "Contact Numbers"
        Me.lblContactNums.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelNumbers
        '
        Me.PanelNumbers.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PanelNumbers.Controls.Add(Me.radioOther)
        Me.PanelNumbers.Controls.Add(Me.radioFax)
        Me.PanelNumbers.Controls.Add(Me.radioWork)
        Me.PanelNumbers.Controls.Add(Me.radioHome)
        Me.PanelNumbers.Controls.Add(Me.btnNumberCancel)
        Me.PanelNumbers.Controls.Add(Me.btnNumberUpdate)
        Me.PanelNumbers.Controls.Add(Me.lblNumber)
        Me.PanelNumbers.Controls.Add(Me.txtNumber)
        Me.PanelNumbers.Controls.Add(Me.radioMobile)
        Me.PanelNumbers.Controls.Add(Me.txtNumberOther)
        Me.PanelNumbers.Location = New System.Drawing.Point(20, 104)
        Me.PanelNumbers.Name = "PanelNumbers"
        Me.PanelNumbers.Size = New System.Drawing.Size(456, 108)
        Me.PanelNumbers.TabIndex = 17
        '
        'ContactNumbers
        '
        Me.Controls.Add(Me.PanelNumbers)
        Me.Controls.Add(Me.btnNumberDelete)
        Me.Controls.Add(Me.btnNumberEdit)
        Me.Controls.Add(Me.btnNumberAdd)
        Me.Controls.Add(Me.lstNumbers)
        Me.Controls.Add(Me.lblContactNums)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ContactNumbers"
        Me.Size = New System.Drawing.Size(488, 228)
        Me.PanelNumbers.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
