Partial Class frmProgrammer
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTrans As System.Windows.Forms.TextBox
    Friend WithEvents txtCategories As System.Windows.Forms.TextBox
    Friend WithEvents txtAccounts As System.Windows.Forms.TextBox
    Friend WithEvents txtBanks As System.Windows.Forms.TextBox
    Friend WithEvents chkScheduled As System.Windows.Forms.CheckBox
    Friend WithEvents chkTransactions As System.Windows.Forms.CheckBox
    Friend WithEvents chkBanks As System.Windows.Forms.CheckBox
    Friend WithEvents chkCategories As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents btnCreateFile As System.Windows.Forms.Button
    Friend WithEvents GroupDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumRecords As System.Windows.Forms.Label
    Friend WithEvents lblCurrentFile As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnSystemColor As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents comColors As System.Windows.Forms.ComboBox
    Friend WithEvents picColour1 As System.Windows.Forms.PictureBox
    Friend WithEvents picColour2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtRed As System.Windows.Forms.TextBox
    Friend WithEvents txtGreen As System.Windows.Forms.TextBox
    Friend WithEvents txtBlue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblColourName As System.Windows.Forms.Label
    Friend WithEvents btnPelnovikTrans As System.Windows.Forms.Button
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CalendarMonth1 As CalendarMonth
    Friend WithEvents CalendarMonth2 As CalendarMonth
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents MyZedPieChart1 As MyZedPieChart
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents rtb As System.Windows.Forms.RichTextBox
    Friend WithEvents btnText2RTF As System.Windows.Forms.Button
    Friend WithEvents txtRTFText As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateTxtOutput As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents comSerialize As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents chkViewBanks As System.Windows.Forms.CheckBox
    Friend WithEvents btnViewData As System.Windows.Forms.Button
    Friend WithEvents rtbData As System.Windows.Forms.RichTextBox
    Friend WithEvents chkViewCats As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewCatGroups As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewTrans As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents btnViewInAccess As System.Windows.Forms.Button
    Friend WithEvents chkViewScheduled As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnPelnovikHalifaxTrans As System.Windows.Forms.Button
    Friend WithEvents txtPasswordKey As System.Windows.Forms.Button
    Friend WithEvents btnPasswordFromKey As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.GroupDetails = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.btnViewInAccess = New System.Windows.Forms.Button
        Me.lblNumRecords = New System.Windows.Forms.Label
        Me.lblCurrentFile = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnPelnovikHalifaxTrans = New System.Windows.Forms.Button
        Me.btnPelnovikTrans = New System.Windows.Forms.Button
        Me.txtTrans = New System.Windows.Forms.TextBox
        Me.txtCategories = New System.Windows.Forms.TextBox
        Me.txtAccounts = New System.Windows.Forms.TextBox
        Me.txtBanks = New System.Windows.Forms.TextBox
        Me.chkScheduled = New System.Windows.Forms.CheckBox
        Me.chkTransactions = New System.Windows.Forms.CheckBox
        Me.chkBanks = New System.Windows.Forms.CheckBox
        Me.chkCategories = New System.Windows.Forms.CheckBox
        Me.chkAccounts = New System.Windows.Forms.CheckBox
        Me.btnCreateFile = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.btnPasswordFromKey = New System.Windows.Forms.Button
        Me.txtPasswordKey = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.comSerialize = New System.Windows.Forms.ComboBox
        Me.CalendarMonth2 = New CalendarMonth
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblColourName = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBlue = New System.Windows.Forms.TextBox
        Me.txtGreen = New System.Windows.Forms.TextBox
        Me.picColour2 = New System.Windows.Forms.PictureBox
        Me.picColour1 = New System.Windows.Forms.PictureBox
        Me.comColors = New System.Windows.Forms.ComboBox
        Me.btnSystemColor = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRed = New System.Windows.Forms.TextBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.MyZedPieChart1 = New MyZedPieChart
        Me.Button3 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rtb = New System.Windows.Forms.RichTextBox
        Me.btnCreateTxtOutput = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtRTFText = New System.Windows.Forms.TextBox
        Me.btnText2RTF = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.chkViewScheduled = New System.Windows.Forms.CheckBox
        Me.chkViewTrans = New System.Windows.Forms.CheckBox
        Me.chkViewAccounts = New System.Windows.Forms.CheckBox
        Me.chkViewCatGroups = New System.Windows.Forms.CheckBox
        Me.chkViewCats = New System.Windows.Forms.CheckBox
        Me.btnViewData = New System.Windows.Forms.Button
        Me.chkViewBanks = New System.Windows.Forms.CheckBox
        Me.rtbData = New System.Windows.Forms.RichTextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupDetails.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(20, 20)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(684, 474)
        Me.TabControl1.TabIndex = 14
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtMessage)
        Me.TabPage1.Controls.Add(Me.GroupDetails)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(676, 448)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "File"
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(20, 196)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(608, 244)
        Me.txtMessage.TabIndex = 5
        Me.txtMessage.Text = ""
        '
        'GroupDetails
        '
        Me.GroupDetails.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.GroupDetails.Controls.Add(Me.Button4)
        Me.GroupDetails.Controls.Add(Me.btnViewInAccess)
        Me.GroupDetails.Controls.Add(Me.lblNumRecords)
        Me.GroupDetails.Controls.Add(Me.lblCurrentFile)
        Me.GroupDetails.Location = New System.Drawing.Point(8, 12)
        Me.GroupDetails.Name = "GroupDetails"
        Me.GroupDetails.Size = New System.Drawing.Size(656, 92)
        Me.GroupDetails.TabIndex = 4
        Me.GroupDetails.TabStop = False
        Me.GroupDetails.Text = " Current File "
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(488, 44)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(76, 20)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Button4"
        '
        'btnViewInAccess
        '
        Me.btnViewInAccess.Location = New System.Drawing.Point(16, 60)
        Me.btnViewInAccess.Name = "btnViewInAccess"
        Me.btnViewInAccess.Size = New System.Drawing.Size(112, 20)
        Me.btnViewInAccess.TabIndex = 5
        Me.btnViewInAccess.Text = "View In Access"
        '
        'lblNumRecords
        '
        Me.lblNumRecords.AutoSize = True
        Me.lblNumRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRecords.Location = New System.Drawing.Point(12, 36)
        Me.lblNumRecords.Name = "lblNumRecords"
        Me.lblNumRecords.Size = New System.Drawing.Size(67, 14)
        Me.lblNumRecords.TabIndex = 4
        Me.lblNumRecords.Text = "lblNumRecords"
        '
        'lblCurrentFile
        '
        Me.lblCurrentFile.AutoSize = True
        Me.lblCurrentFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentFile.Location = New System.Drawing.Point(12, 20)
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(59, 14)
        Me.lblCurrentFile.TabIndex = 3
        Me.lblCurrentFile.Text = "lblCurrentFile"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.GroupBox1.Controls.Add(Me.btnPelnovikHalifaxTrans)
        Me.GroupBox1.Controls.Add(Me.btnPelnovikTrans)
        Me.GroupBox1.Controls.Add(Me.txtTrans)
        Me.GroupBox1.Controls.Add(Me.txtCategories)
        Me.GroupBox1.Controls.Add(Me.txtAccounts)
        Me.GroupBox1.Controls.Add(Me.txtBanks)
        Me.GroupBox1.Controls.Add(Me.chkScheduled)
        Me.GroupBox1.Controls.Add(Me.chkTransactions)
        Me.GroupBox1.Controls.Add(Me.chkBanks)
        Me.GroupBox1.Controls.Add(Me.chkCategories)
        Me.GroupBox1.Controls.Add(Me.chkAccounts)
        Me.GroupBox1.Controls.Add(Me.btnCreateFile)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(656, 72)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Create New File "
        '
        'btnPelnovikHalifaxTrans
        '
        Me.btnPelnovikHalifaxTrans.Location = New System.Drawing.Point(464, 48)
        Me.btnPelnovikHalifaxTrans.Name = "btnPelnovikHalifaxTrans"
        Me.btnPelnovikHalifaxTrans.Size = New System.Drawing.Size(188, 20)
        Me.btnPelnovikHalifaxTrans.TabIndex = 12
        Me.btnPelnovikHalifaxTrans.Text = "Insert Sam's Halifax Regular Trans"
        '
        'btnPelnovikTrans
        '
        Me.btnPelnovikTrans.Location = New System.Drawing.Point(464, 24)
        Me.btnPelnovikTrans.Name = "btnPelnovikTrans"
        Me.btnPelnovikTrans.Size = New System.Drawing.Size(188, 20)
        Me.btnPelnovikTrans.TabIndex = 11
        Me.btnPelnovikTrans.Text = "Insert Sam's Smile Regular Trans"
        '
        'txtTrans
        '
        Me.txtTrans.Location = New System.Drawing.Point(268, 44)
        Me.txtTrans.Name = "txtTrans"
        Me.txtTrans.Size = New System.Drawing.Size(40, 20)
        Me.txtTrans.TabIndex = 10
        Me.txtTrans.Text = ""
        '
        'txtCategories
        '
        Me.txtCategories.Location = New System.Drawing.Point(176, 44)
        Me.txtCategories.Name = "txtCategories"
        Me.txtCategories.Size = New System.Drawing.Size(40, 20)
        Me.txtCategories.TabIndex = 9
        Me.txtCategories.Text = ""
        '
        'txtAccounts
        '
        Me.txtAccounts.Location = New System.Drawing.Point(88, 44)
        Me.txtAccounts.Name = "txtAccounts"
        Me.txtAccounts.Size = New System.Drawing.Size(40, 20)
        Me.txtAccounts.TabIndex = 8
        Me.txtAccounts.Text = ""
        '
        'txtBanks
        '
        Me.txtBanks.Location = New System.Drawing.Point(12, 44)
        Me.txtBanks.Name = "txtBanks"
        Me.txtBanks.Size = New System.Drawing.Size(40, 20)
        Me.txtBanks.TabIndex = 7
        Me.txtBanks.Text = ""
        '
        'chkScheduled
        '
        Me.chkScheduled.Checked = True
        Me.chkScheduled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScheduled.Location = New System.Drawing.Point(364, 20)
        Me.chkScheduled.Name = "chkScheduled"
        Me.chkScheduled.Size = New System.Drawing.Size(80, 20)
        Me.chkScheduled.TabIndex = 6
        Me.chkScheduled.Text = "Scheduled"
        '
        'chkTransactions
        '
        Me.chkTransactions.Checked = True
        Me.chkTransactions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTransactions.Location = New System.Drawing.Point(268, 20)
        Me.chkTransactions.Name = "chkTransactions"
        Me.chkTransactions.Size = New System.Drawing.Size(88, 20)
        Me.chkTransactions.TabIndex = 5
        Me.chkTransactions.Text = "Transactions"
        '
        'chkBanks
        '
        Me.chkBanks.Checked = True
        Me.chkBanks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBanks.Location = New System.Drawing.Point(12, 20)
        Me.chkBanks.Name = "chkBanks"
        Me.chkBanks.Size = New System.Drawing.Size(68, 20)
        Me.chkBanks.TabIndex = 4
        Me.chkBanks.Text = "Banks"
        '
        'chkCategories
        '
        Me.chkCategories.Checked = True
        Me.chkCategories.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCategories.Location = New System.Drawing.Point(176, 20)
        Me.chkCategories.Name = "chkCategories"
        Me.chkCategories.Size = New System.Drawing.Size(88, 20)
        Me.chkCategories.TabIndex = 3
        Me.chkCategories.Text = "Categories"
        '
        'chkAccounts
        '
        Me.chkAccounts.Checked = True
        Me.chkAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAccounts.Location = New System.Drawing.Point(88, 20)
        Me.chkAccounts.Name = "chkAccounts"
        Me.chkAccounts.Size = New System.Drawing.Size(80, 20)
        Me.chkAccounts.TabIndex = 2
        Me.chkAccounts.Text = "Accounts"
        '
        'btnCreateFile
        '
        Me.btnCreateFile.Location = New System.Drawing.Point(336, 44)
        Me.btnCreateFile.Name = "btnCreateFile"
        Me.btnCreateFile.Size = New System.Drawing.Size(108, 20)
        Me.btnCreateFile.TabIndex = 1
        Me.btnCreateFile.Text = "Create New File"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button6)
        Me.TabPage5.Controls.Add(Me.btnPasswordFromKey)
        Me.TabPage5.Controls.Add(Me.txtPasswordKey)
        Me.TabPage5.Controls.Add(Me.Button5)
        Me.TabPage5.Controls.Add(Me.comSerialize)
        Me.TabPage5.Controls.Add(Me.CalendarMonth2)
        Me.TabPage5.Controls.Add(Me.Button2)
        Me.TabPage5.Controls.Add(Me.txtAccountName)
        Me.TabPage5.Controls.Add(Me.Button1)
        Me.TabPage5.Controls.Add(Me.txtDate)
        Me.TabPage5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(676, 448)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Misc"
        '
        'btnPasswordFromKey
        '
        Me.btnPasswordFromKey.Location = New System.Drawing.Point(540, 44)
        Me.btnPasswordFromKey.Name = "btnPasswordFromKey"
        Me.btnPasswordFromKey.Size = New System.Drawing.Size(124, 20)
        Me.btnPasswordFromKey.TabIndex = 12
        Me.btnPasswordFromKey.Text = "Password From Key"
        '
        'txtPasswordKey
        '
        Me.txtPasswordKey.Location = New System.Drawing.Point(568, 16)
        Me.txtPasswordKey.Name = "txtPasswordKey"
        Me.txtPasswordKey.Size = New System.Drawing.Size(96, 20)
        Me.txtPasswordKey.TabIndex = 11
        Me.txtPasswordKey.Text = "Password Key"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(364, 16)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(180, 20)
        Me.Button5.TabIndex = 10
        Me.Button5.Text = "Create Database Test"
        '
        'comSerialize
        '
        Me.comSerialize.Items.AddRange(New Object() {"GlobalObj", "GlobalObj.Banks", "GlobalObj.Categories"})
        Me.comSerialize.Location = New System.Drawing.Point(116, 12)
        Me.comSerialize.Name = "comSerialize"
        Me.comSerialize.Size = New System.Drawing.Size(132, 21)
        Me.comSerialize.TabIndex = 9
        Me.comSerialize.Text = "ComboBox1"
        '
        'CalendarMonth2
        '
        Me.CalendarMonth2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalendarMonth2.BackColour = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CalendarMonth2.DayTitleBackColour = System.Drawing.Color.Snow
        Me.CalendarMonth2.DisplayMonth = 2
        Me.CalendarMonth2.DisplayYear = 2006
        Me.CalendarMonth2.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.CalendarMonth2.ForeColour = System.Drawing.Color.Black
        Me.CalendarMonth2.LineWidth = 1
        Me.CalendarMonth2.Location = New System.Drawing.Point(52, 84)
        Me.CalendarMonth2.Name = "CalendarMonth2"
        Me.CalendarMonth2.NonCurrentBackColour = System.Drawing.Color.MistyRose
        Me.CalendarMonth2.Size = New System.Drawing.Size(568, 352)
        Me.CalendarMonth2.TabIndex = 7
        Me.CalendarMonth2.TodayBackColour = System.Drawing.Color.LightSalmon
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(328, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 20)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Add Entries"
        '
        'txtAccountName
        '
        Me.txtAccountName.Location = New System.Drawing.Point(20, 48)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(96, 20)
        Me.txtAccountName.TabIndex = 2
        Me.txtAccountName.Text = "AccountName"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(224, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 20)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Balance On.."
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(124, 48)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(84, 20)
        Me.txtDate.TabIndex = 0
        Me.txtDate.Text = "Date"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblColourName)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtBlue)
        Me.TabPage2.Controls.Add(Me.txtGreen)
        Me.TabPage2.Controls.Add(Me.picColour2)
        Me.TabPage2.Controls.Add(Me.picColour1)
        Me.TabPage2.Controls.Add(Me.comColors)
        Me.TabPage2.Controls.Add(Me.btnSystemColor)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.txtRed)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(676, 448)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Colour"
        '
        'lblColourName
        '
        Me.lblColourName.Location = New System.Drawing.Point(184, 48)
        Me.lblColourName.Name = "lblColourName"
        Me.lblColourName.Size = New System.Drawing.Size(196, 20)
        Me.lblColourName.TabIndex = 24
        Me.lblColourName.Text = "Colour Name"
        Me.lblColourName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(128, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Blue"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Green"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBlue
        '
        Me.txtBlue.Location = New System.Drawing.Point(128, 44)
        Me.txtBlue.Name = "txtBlue"
        Me.txtBlue.Size = New System.Drawing.Size(40, 20)
        Me.txtBlue.TabIndex = 2
        Me.txtBlue.Text = ""
        '
        'txtGreen
        '
        Me.txtGreen.Location = New System.Drawing.Point(80, 44)
        Me.txtGreen.Name = "txtGreen"
        Me.txtGreen.Size = New System.Drawing.Size(40, 20)
        Me.txtGreen.TabIndex = 1
        Me.txtGreen.Text = ""
        '
        'picColour2
        '
        Me.picColour2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picColour2.Location = New System.Drawing.Point(204, 76)
        Me.picColour2.Name = "picColour2"
        Me.picColour2.Size = New System.Drawing.Size(136, 84)
        Me.picColour2.TabIndex = 19
        Me.picColour2.TabStop = False
        '
        'picColour1
        '
        Me.picColour1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picColour1.Location = New System.Drawing.Point(32, 72)
        Me.picColour1.Name = "picColour1"
        Me.picColour1.Size = New System.Drawing.Size(136, 88)
        Me.picColour1.TabIndex = 18
        Me.picColour1.TabStop = False
        '
        'comColors
        '
        Me.comColors.Location = New System.Drawing.Point(540, 16)
        Me.comColors.Name = "comColors"
        Me.comColors.Size = New System.Drawing.Size(116, 21)
        Me.comColors.TabIndex = 17
        Me.comColors.Text = "comColors"
        '
        'btnSystemColor
        '
        Me.btnSystemColor.Location = New System.Drawing.Point(184, 20)
        Me.btnSystemColor.Name = "btnSystemColor"
        Me.btnSystemColor.Size = New System.Drawing.Size(196, 24)
        Me.btnSystemColor.TabIndex = 16
        Me.btnSystemColor.Text = "Find Closest Sys Colour"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(36, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 20)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Red"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRed
        '
        Me.txtRed.Location = New System.Drawing.Point(32, 44)
        Me.txtRed.Name = "txtRed"
        Me.txtRed.Size = New System.Drawing.Size(40, 20)
        Me.txtRed.TabIndex = 0
        Me.txtRed.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.MyZedPieChart1)
        Me.TabPage6.Controls.Add(Me.Button3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(676, 448)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "ZedGraph"
        '
        'MyZedPieChart1
        '
        Me.MyZedPieChart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyZedPieChart1.Location = New System.Drawing.Point(32, 24)
        Me.MyZedPieChart1.MyGraphTitle = Nothing
        Me.MyZedPieChart1.MyIsShowPointValues = False
        Me.MyZedPieChart1.Name = "MyZedPieChart1"
        Me.MyZedPieChart1.Size = New System.Drawing.Size(600, 376)
        Me.MyZedPieChart1.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(576, 424)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 20)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Button3"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(676, 448)
        Me.TabPage3.TabIndex = 6
        Me.TabPage3.Text = "RTF"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Panel1.Controls.Add(Me.rtb)
        Me.Panel1.Controls.Add(Me.btnCreateTxtOutput)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 452)
        Me.Panel1.TabIndex = 4
        '
        'rtb
        '
        Me.rtb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtb.Location = New System.Drawing.Point(8, 40)
        Me.rtb.Name = "rtb"
        Me.rtb.Size = New System.Drawing.Size(328, 404)
        Me.rtb.TabIndex = 0
        Me.rtb.Text = ""
        '
        'btnCreateTxtOutput
        '
        Me.btnCreateTxtOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateTxtOutput.Location = New System.Drawing.Point(208, 8)
        Me.btnCreateTxtOutput.Name = "btnCreateTxtOutput"
        Me.btnCreateTxtOutput.Size = New System.Drawing.Size(128, 20)
        Me.btnCreateTxtOutput.TabIndex = 1
        Me.btnCreateTxtOutput.Text = "Create Text Output >>"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel2.Controls.Add(Me.txtRTFText)
        Me.Panel2.Controls.Add(Me.btnText2RTF)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(676, 448)
        Me.Panel2.TabIndex = 5
        '
        'txtRTFText
        '
        Me.txtRTFText.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtRTFText.Location = New System.Drawing.Point(360, 40)
        Me.txtRTFText.Multiline = True
        Me.txtRTFText.Name = "txtRTFText"
        Me.txtRTFText.Size = New System.Drawing.Size(308, 404)
        Me.txtRTFText.TabIndex = 2
        Me.txtRTFText.Text = ""
        '
        'btnText2RTF
        '
        Me.btnText2RTF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnText2RTF.Location = New System.Drawing.Point(364, 8)
        Me.btnText2RTF.Name = "btnText2RTF"
        Me.btnText2RTF.Size = New System.Drawing.Size(128, 20)
        Me.btnText2RTF.TabIndex = 3
        Me.btnText2RTF.Text = "<< Create RTF Output"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.chkViewScheduled)
        Me.TabPage4.Controls.Add(Me.chkViewTrans)
        Me.TabPage4.Controls.Add(Me.chkViewAccounts)
        Me.TabPage4.Controls.Add(Me.chkViewCatGroups)
        Me.TabPage4.Controls.Add(Me.chkViewCats)
        Me.TabPage4.Controls.Add(Me.btnViewData)
        Me.TabPage4.Controls.Add(Me.chkViewBanks)
        Me.TabPage4.Controls.Add(Me.rtbData)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(676, 448)
        Me.TabPage4.TabIndex = 7
        Me.TabPage4.Text = "Object Dump"
        '
        'chkViewScheduled
        '
        Me.chkViewScheduled.Location = New System.Drawing.Point(24, 180)
        Me.chkViewScheduled.Name = "chkViewScheduled"
        Me.chkViewScheduled.Size = New System.Drawing.Size(116, 16)
        Me.chkViewScheduled.TabIndex = 7
        Me.chkViewScheduled.Text = "Scheduled"
        '
        'chkViewTrans
        '
        Me.chkViewTrans.Location = New System.Drawing.Point(24, 156)
        Me.chkViewTrans.Name = "chkViewTrans"
        Me.chkViewTrans.Size = New System.Drawing.Size(116, 16)
        Me.chkViewTrans.TabIndex = 6
        Me.chkViewTrans.Text = "Transactions"
        '
        'chkViewAccounts
        '
        Me.chkViewAccounts.Checked = True
        Me.chkViewAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewAccounts.Location = New System.Drawing.Point(24, 132)
        Me.chkViewAccounts.Name = "chkViewAccounts"
        Me.chkViewAccounts.Size = New System.Drawing.Size(116, 16)
        Me.chkViewAccounts.TabIndex = 5
        Me.chkViewAccounts.Text = "Accounts"
        '
        'chkViewCatGroups
        '
        Me.chkViewCatGroups.Checked = True
        Me.chkViewCatGroups.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewCatGroups.Location = New System.Drawing.Point(24, 108)
        Me.chkViewCatGroups.Name = "chkViewCatGroups"
        Me.chkViewCatGroups.Size = New System.Drawing.Size(116, 16)
        Me.chkViewCatGroups.TabIndex = 4
        Me.chkViewCatGroups.Text = "Category Groups"
        '
        'chkViewCats
        '
        Me.chkViewCats.Checked = True
        Me.chkViewCats.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewCats.Location = New System.Drawing.Point(24, 84)
        Me.chkViewCats.Name = "chkViewCats"
        Me.chkViewCats.Size = New System.Drawing.Size(116, 16)
        Me.chkViewCats.TabIndex = 3
        Me.chkViewCats.Text = "Categories"
        '
        'btnViewData
        '
        Me.btnViewData.Location = New System.Drawing.Point(16, 20)
        Me.btnViewData.Name = "btnViewData"
        Me.btnViewData.Size = New System.Drawing.Size(128, 20)
        Me.btnViewData.TabIndex = 2
        Me.btnViewData.Text = "View Data"
        '
        'chkViewBanks
        '
        Me.chkViewBanks.Checked = True
        Me.chkViewBanks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkViewBanks.Location = New System.Drawing.Point(24, 60)
        Me.chkViewBanks.Name = "chkViewBanks"
        Me.chkViewBanks.Size = New System.Drawing.Size(116, 16)
        Me.chkViewBanks.TabIndex = 1
        Me.chkViewBanks.Text = "Banks"
        '
        'rtbData
        '
        Me.rtbData.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.rtbData.Location = New System.Drawing.Point(164, 12)
        Me.rtbData.Name = "rtbData"
        Me.rtbData.Size = New System.Drawing.Size(504, 428)
        Me.rtbData.TabIndex = 0
        Me.rtbData.Text = ""
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(428, 52)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(92, 20)
        Me.Button6.TabIndex = 13
        Me.Button6.Text = "Button6"
        '
        'frmProgrammer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(724, 514)
        Me.Controls.Add(Me.TabControl1)
        Me.DockPadding.All = 20
        Me.Name = "frmProgrammer"
        Me.Text = "frmProgrammer"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupDetails.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
