Partial Class frmQIF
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim PureComponentsNicePanelContainerimage8 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim PureComponentsNicePanelContainerStyle2 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PureComponentsNicePanelPanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PureComponentsNicePanelPanelHeaderStyle1 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PureComponentsNicePanelHeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PureComponentsNicePanelHeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PureComponentsNicePanelPanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim PureComponentsNicePanelContainerStyle1 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PureComponentsNicePanelPanelHeaderStyle4 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PureComponentsNicePanelPanelHeaderStyle3 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PureComponentsNicePanelContainerimage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim PureComponentsNicePanelHeaderImage4 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PureComponentsNicePanelHeaderImage3 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PureComponentsNicePanelPanelStyle2 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Me.panelAccount = New PureComponents.NicePanel.NicePanel
        Me.panelCreateNew = New System.Windows.Forms.Panel
        Me.btnAccountCreateNew = New System.Windows.Forms.Button
        Me.lblAccountChoice1 = New System.Windows.Forms.Label
        Me.panelExisting = New System.Windows.Forms.Panel
        Me.comAccounts = New System.Windows.Forms.ComboBox
        Me.btnExistingAccount = New System.Windows.Forms.Button
        Me.lblAccountChoice2 = New System.Windows.Forms.Label
        Me.panelSkip = New System.Windows.Forms.Panel
        Me.btnAccountSkip = New System.Windows.Forms.Button
        Me.lblAccountChoice3 = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.panelFormat = New PureComponents.NicePanel.NicePanel
        Me.panelCategoryLine = New System.Windows.Forms.Panel
        Me.comCategoryLine = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblImportStart = New System.Windows.Forms.Label
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.panelAccountDelimiter = New System.Windows.Forms.Panel
        Me.txtAccountDelimiter = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.panelDateFormat = New System.Windows.Forms.Panel
        Me.lblDateExample = New System.Windows.Forms.Label
        Me.comDateFormat3 = New System.Windows.Forms.ComboBox
        Me.comDateFormat2 = New System.Windows.Forms.ComboBox
        Me.comDateFormat1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.panelYearFormat = New System.Windows.Forms.Panel
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.lbl2Digit2 = New System.Windows.Forms.Label
        Me.lbl2Digit1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.panelAccount.SuspendLayout()
        Me.panelCreateNew.SuspendLayout()
        Me.panelExisting.SuspendLayout()
        Me.panelSkip.SuspendLayout()
        Me.panelFormat.SuspendLayout()
        Me.panelCategoryLine.SuspendLayout()
        Me.panelAccountDelimiter.SuspendLayout()
        Me.panelDateFormat.SuspendLayout()
        Me.panelYearFormat.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelAccount
        '
        Me.panelAccount.BackColor = System.Drawing.Color.Transparent
        PureComponentsNicePanelContainerimage8.Alignment = CType(1024, System.Drawing.ContentAlignment)
        PureComponentsNicePanelContainerimage8.ClipArt = CType(0, PureComponents.NicePanel.ImageClipArt)
        PureComponentsNicePanelContainerimage8.Image = Nothing
        PureComponentsNicePanelContainerimage8.Size = CType(0, PureComponents.NicePanel.ContainerImageSize)
        PureComponentsNicePanelContainerimage8.Transparency = 50
        Me.panelAccount.ContainerImage = PureComponentsNicePanelContainerimage8
        Me.panelAccount.Controls.Add(Me.panelCreateNew)
        Me.panelAccount.Controls.Add(Me.panelExisting)
        Me.panelAccount.Controls.Add(Me.panelSkip)
        Me.panelAccount.Controls.Add(Me.lblMessage)
        PureComponentsNicePanelHeaderImage2.ClipArt = CType(0, PureComponents.NicePanel.ImageClipArt)
        PureComponentsNicePanelHeaderImage2.Image = Nothing
        Me.panelAccount.FooterImage = PureComponentsNicePanelHeaderImage2
        Me.panelAccount.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.panelAccount.FooterVisible = False
        Me.panelAccount.ForeColor = System.Drawing.Color.Black
        PureComponentsNicePanelHeaderImage1.ClipArt = CType(31, PureComponents.NicePanel.ImageClipArt)
        PureComponentsNicePanelHeaderImage1.Image = Nothing
        Me.panelAccount.HeaderImage = PureComponentsNicePanelHeaderImage1
        Me.panelAccount.HeaderText = "NicePanel1"
        Me.panelAccount.HeaderVisible = False
        Me.panelAccount.IsExpanded = True
        Me.panelAccount.Location = New System.Drawing.Point(588, 16)
        Me.panelAccount.Name = "panelAccount"
        Me.panelAccount.OriginalFooterVisible = False
        Me.panelAccount.OriginalHeight = 0
        Me.panelAccount.Resizable = False
        Me.panelAccount.Size = New System.Drawing.Size(584, 264)
        PureComponentsNicePanelContainerStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        PureComponentsNicePanelContainerStyle2.BaseColor = System.Drawing.Color.Transparent
        PureComponentsNicePanelContainerStyle2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        PureComponentsNicePanelContainerStyle2.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
        PureComponentsNicePanelContainerStyle2.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
        PureComponentsNicePanelContainerStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        PureComponentsNicePanelContainerStyle2.FillStyle = CType(4, PureComponents.NicePanel.FillStyle)
        PureComponentsNicePanelContainerStyle2.FlashItemBackColor = System.Drawing.Color.Red
        PureComponentsNicePanelContainerStyle2.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        PureComponentsNicePanelContainerStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PureComponentsNicePanelContainerStyle2.ForeColor = System.Drawing.Color.Black
        PureComponentsNicePanelContainerStyle2.Shape = CType(0, PureComponents.NicePanel.Shape)
        PureComponentsNicePanelPanelStyle1.ContainerStyle = PureComponentsNicePanelContainerStyle2
        PureComponentsNicePanelPanelHeaderStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle2.FillStyle = CType(2, PureComponents.NicePanel.FillStyle)
        PureComponentsNicePanelPanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
        PureComponentsNicePanelPanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PureComponentsNicePanelPanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(237, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle2.Size = CType(16, PureComponents.NicePanel.PanelHeaderSize)
        PureComponentsNicePanelPanelStyle1.FooterStyle = PureComponentsNicePanelPanelHeaderStyle2
        PureComponentsNicePanelPanelHeaderStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle1.FillStyle = CType(1, PureComponents.NicePanel.FillStyle)
        PureComponentsNicePanelPanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
        PureComponentsNicePanelPanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PureComponentsNicePanelPanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle1.Size = CType(24, PureComponents.NicePanel.PanelHeaderSize)
        PureComponentsNicePanelPanelStyle1.HeaderStyle = PureComponentsNicePanelPanelHeaderStyle1
        Me.panelAccount.Style = PureComponentsNicePanelPanelStyle1
        Me.panelAccount.TabIndex = 0
        '
        'panelCreateNew
        '
        Me.panelCreateNew.BackColor = System.Drawing.Color.Beige
        Me.panelCreateNew.Controls.Add(Me.btnAccountCreateNew)
        Me.panelCreateNew.Controls.Add(Me.lblAccountChoice1)
        Me.panelCreateNew.Location = New System.Drawing.Point(16, 60)
        Me.panelCreateNew.Name = "panelCreateNew"
        Me.panelCreateNew.Size = New System.Drawing.Size(552, 40)
        Me.panelCreateNew.TabIndex = 8
        '
        'btnAccountCreateNew
        '
        Me.btnAccountCreateNew.Location = New System.Drawing.Point(464, 8)
        Me.btnAccountCreateNew.Name = "btnAccountCreateNew"
        Me.btnAccountCreateNew.Size = New System.Drawing.Size(80, 24)
        Me.btnAccountCreateNew.TabIndex = 7
        Me.btnAccountCreateNew.Text = "Create New"
        '
        'lblAccountChoice1
        '
        Me.lblAccountChoice1.Location = New System.Drawing.Point(8, 8)
        Me.lblAccountChoice1.Name = "lblAccountChoice1"
        Me.lblAccountChoice1.Size = New System.Drawing.Size(448, 28)
        Me.lblAccountChoice1.TabIndex = 2
        Me.lblAccountChoice1.Text = "1. Create a new account called 'xxxxxxxxxxxxxxxxxxxx' (can be renamed later) ..."
        Me.lblAccountChoice1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelExisting
        '
        Me.panelExisting.BackColor = System.Drawing.Color.Beige
        Me.panelExisting.Controls.Add(Me.comAccounts)
        Me.panelExisting.Controls.Add(Me.btnExistingAccount)
        Me.panelExisting.Controls.Add(Me.lblAccountChoice2)
        Me.panelExisting.Location = New System.Drawing.Point(16, 130)
        Me.panelExisting.Name = "panelExisting"
        Me.panelExisting.Size = New System.Drawing.Size(552, 40)
        Me.panelExisting.TabIndex = 7
        '
        'comAccounts
        '
        Me.comAccounts.Location = New System.Drawing.Point(292, 12)
        Me.comAccounts.Name = "comAccounts"
        Me.comAccounts.Size = New System.Drawing.Size(164, 22)
        Me.comAccounts.TabIndex = 7
        Me.comAccounts.Text = "comAccounts"
        '
        'btnExistingAccount
        '
        Me.btnExistingAccount.Location = New System.Drawing.Point(464, 8)
        Me.btnExistingAccount.Name = "btnExistingAccount"
        Me.btnExistingAccount.Size = New System.Drawing.Size(80, 24)
        Me.btnExistingAccount.TabIndex = 6
        Me.btnExistingAccount.Text = "Use Existing"
        '
        'lblAccountChoice2
        '
        Me.lblAccountChoice2.Location = New System.Drawing.Point(8, 8)
        Me.lblAccountChoice2.Name = "lblAccountChoice2"
        Me.lblAccountChoice2.Size = New System.Drawing.Size(280, 28)
        Me.lblAccountChoice2.TabIndex = 3
        Me.lblAccountChoice2.Text = "2. Input transactions into an existing account ..."
        Me.lblAccountChoice2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSkip
        '
        Me.panelSkip.BackColor = System.Drawing.Color.Beige
        Me.panelSkip.Controls.Add(Me.btnAccountSkip)
        Me.panelSkip.Controls.Add(Me.lblAccountChoice3)
        Me.panelSkip.Location = New System.Drawing.Point(16, 200)
        Me.panelSkip.Name = "panelSkip"
        Me.panelSkip.Size = New System.Drawing.Size(552, 40)
        Me.panelSkip.TabIndex = 6
        '
        'btnAccountSkip
        '
        Me.btnAccountSkip.Location = New System.Drawing.Point(464, 8)
        Me.btnAccountSkip.Name = "btnAccountSkip"
        Me.btnAccountSkip.Size = New System.Drawing.Size(80, 24)
        Me.btnAccountSkip.TabIndex = 5
        Me.btnAccountSkip.Text = "Skip"
        '
        'lblAccountChoice3
        '
        Me.lblAccountChoice3.Location = New System.Drawing.Point(8, 8)
        Me.lblAccountChoice3.Name = "lblAccountChoice3"
        Me.lblAccountChoice3.Size = New System.Drawing.Size(440, 28)
        Me.lblAccountChoice3.TabIndex = 4
        Me.lblAccountChoice3.Text = "3. Skip these transactions ..."
        Me.lblAccountChoice3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(16, 16)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(552, 32)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "lblMessage"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(512, 288)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(12, 288)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'panelFormat
        '
        Me.panelFormat.BackColor = System.Drawing.Color.Transparent
        PureComponentsNicePanelContainerimage1.Alignment = CType(1024, System.Drawing.ContentAlignment)
        PureComponentsNicePanelContainerimage1.ClipArt = CType(0, PureComponents.NicePanel.ImageClipArt)
        PureComponentsNicePanelContainerimage1.Image = Nothing
        PureComponentsNicePanelContainerimage1.Size = CType(0, PureComponents.NicePanel.ContainerImageSize)
        PureComponentsNicePanelContainerimage1.Transparency = 50
        Me.panelFormat.ContainerImage = PureComponentsNicePanelContainerimage1
        Me.panelFormat.Controls.Add(Me.panelCategoryLine)
        Me.panelFormat.Controls.Add(Me.lblImportStart)
        Me.panelFormat.Controls.Add(Me.txtOutput)
        Me.panelFormat.Controls.Add(Me.panelAccountDelimiter)
        Me.panelFormat.Controls.Add(Me.panelDateFormat)
        Me.panelFormat.Controls.Add(Me.panelYearFormat)
        PureComponentsNicePanelHeaderImage4.ClipArt = CType(0, PureComponents.NicePanel.ImageClipArt)
        PureComponentsNicePanelHeaderImage4.Image = Nothing
        Me.panelFormat.FooterImage = PureComponentsNicePanelHeaderImage4
        Me.panelFormat.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.panelFormat.FooterVisible = False
        Me.panelFormat.ForeColor = System.Drawing.Color.Black
        PureComponentsNicePanelHeaderImage3.ClipArt = CType(31, PureComponents.NicePanel.ImageClipArt)
        PureComponentsNicePanelHeaderImage3.Image = Nothing
        Me.panelFormat.HeaderImage = PureComponentsNicePanelHeaderImage3
        Me.panelFormat.HeaderText = "NicePanel1"
        Me.panelFormat.HeaderVisible = False
        Me.panelFormat.IsExpanded = True
        Me.panelFormat.Location = New System.Drawing.Point(8, 12)
        Me.panelFormat.Name = "panelFormat"
        Me.panelFormat.OriginalFooterVisible = False
        Me.panelFormat.OriginalHeight = 0
        Me.panelFormat.Resizable = False
        Me.panelFormat.Size = New System.Drawing.Size(584, 264)
        PureComponentsNicePanelContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        PureComponentsNicePanelContainerStyle1.BaseColor = System.Drawing.Color.Transparent
        PureComponentsNicePanelContainerStyle1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        PureComponentsNicePanelContainerStyle1.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
        PureComponentsNicePanelContainerStyle1.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
        PureComponentsNicePanelContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        PureComponentsNicePanelContainerStyle1.FillStyle = CType(4, PureComponents.NicePanel.FillStyle)
        PureComponentsNicePanelContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
        PureComponentsNicePanelContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        PureComponentsNicePanelContainerStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PureComponentsNicePanelContainerStyle1.ForeColor = System.Drawing.Color.Black
        PureComponentsNicePanelContainerStyle1.Shape = CType(0, PureComponents.NicePanel.Shape)
        PureComponentsNicePanelPanelStyle2.ContainerStyle = PureComponentsNicePanelContainerStyle1
        PureComponentsNicePanelPanelHeaderStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle4.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle4.FadeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle4.FillStyle = CType(2, PureComponents.NicePanel.FillStyle)
        PureComponentsNicePanelPanelHeaderStyle4.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle4.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle4.FlashForeColor = System.Drawing.Color.White
        PureComponentsNicePanelPanelHeaderStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PureComponentsNicePanelPanelHeaderStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(237, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle4.Size = CType(16, PureComponents.NicePanel.PanelHeaderSize)
        PureComponentsNicePanelPanelStyle2.FooterStyle = PureComponentsNicePanelPanelHeaderStyle4
        PureComponentsNicePanelPanelHeaderStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle3.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle3.FadeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle3.FillStyle = CType(1, PureComponents.NicePanel.FillStyle)
        PureComponentsNicePanelPanelHeaderStyle3.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle3.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle3.FlashForeColor = System.Drawing.Color.White
        PureComponentsNicePanelPanelHeaderStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PureComponentsNicePanelPanelHeaderStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        PureComponentsNicePanelPanelHeaderStyle3.Size = CType(24, PureComponents.NicePanel.PanelHeaderSize)
        PureComponentsNicePanelPanelStyle2.HeaderStyle = PureComponentsNicePanelPanelHeaderStyle3
        Me.panelFormat.Style = PureComponentsNicePanelPanelStyle2
        Me.panelFormat.TabIndex = 4
        '
        'panelCategoryLine
        '
        Me.panelCategoryLine.BackColor = System.Drawing.Color.Beige
        Me.panelCategoryLine.Controls.Add(Me.comCategoryLine)
        Me.panelCategoryLine.Controls.Add(Me.Label4)
        Me.panelCategoryLine.Location = New System.Drawing.Point(292, 219)
        Me.panelCategoryLine.Name = "panelCategoryLine"
        Me.panelCategoryLine.Size = New System.Drawing.Size(280, 36)
        Me.panelCategoryLine.TabIndex = 11
        '
        'comCategoryLine
        '
        Me.comCategoryLine.Items.AddRange(New Object() {"P", "L"})
        Me.comCategoryLine.Location = New System.Drawing.Point(124, 8)
        Me.comCategoryLine.Name = "comCategoryLine"
        Me.comCategoryLine.Size = New System.Drawing.Size(56, 22)
        Me.comCategoryLine.TabIndex = 3
        Me.comCategoryLine.Text = "ComboBox1"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Category Line"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblImportStart
        '
        Me.lblImportStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportStart.Location = New System.Drawing.Point(20, 4)
        Me.lblImportStart.Name = "lblImportStart"
        Me.lblImportStart.Size = New System.Drawing.Size(256, 24)
        Me.lblImportStart.TabIndex = 10
        Me.lblImportStart.Text = "Please wait, reading file ... "
        Me.lblImportStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(16, 28)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(256, 228)
        Me.txtOutput.TabIndex = 9
        Me.txtOutput.Text = ""
        '
        'panelAccountDelimiter
        '
        Me.panelAccountDelimiter.BackColor = System.Drawing.Color.Beige
        Me.panelAccountDelimiter.Controls.Add(Me.txtAccountDelimiter)
        Me.panelAccountDelimiter.Controls.Add(Me.Label1)
        Me.panelAccountDelimiter.Location = New System.Drawing.Point(292, 178)
        Me.panelAccountDelimiter.Name = "panelAccountDelimiter"
        Me.panelAccountDelimiter.Size = New System.Drawing.Size(280, 36)
        Me.panelAccountDelimiter.TabIndex = 8
        '
        'txtAccountDelimiter
        '
        Me.txtAccountDelimiter.Location = New System.Drawing.Point(124, 8)
        Me.txtAccountDelimiter.MaxLength = 2
        Me.txtAccountDelimiter.Name = "txtAccountDelimiter"
        Me.txtAccountDelimiter.Size = New System.Drawing.Size(48, 20)
        Me.txtAccountDelimiter.TabIndex = 3
        Me.txtAccountDelimiter.Text = ""
        Me.txtAccountDelimiter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Account Delimiter"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDateFormat
        '
        Me.panelDateFormat.BackColor = System.Drawing.Color.Beige
        Me.panelDateFormat.Controls.Add(Me.lblDateExample)
        Me.panelDateFormat.Controls.Add(Me.comDateFormat3)
        Me.panelDateFormat.Controls.Add(Me.comDateFormat2)
        Me.panelDateFormat.Controls.Add(Me.comDateFormat1)
        Me.panelDateFormat.Controls.Add(Me.Label2)
        Me.panelDateFormat.Location = New System.Drawing.Point(292, 8)
        Me.panelDateFormat.Name = "panelDateFormat"
        Me.panelDateFormat.Size = New System.Drawing.Size(280, 96)
        Me.panelDateFormat.TabIndex = 7
        '
        'lblDateExample
        '
        Me.lblDateExample.Location = New System.Drawing.Point(8, 60)
        Me.lblDateExample.Name = "lblDateExample"
        Me.lblDateExample.Size = New System.Drawing.Size(268, 24)
        Me.lblDateExample.TabIndex = 7
        Me.lblDateExample.Text = "i.e. 31/12/2006, 31/12/06, 31/12'06, 31/12'2006"
        Me.lblDateExample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'comDateFormat3
        '
        Me.comDateFormat3.Items.AddRange(New Object() {"Day", "Month", "Year"})
        Me.comDateFormat3.Location = New System.Drawing.Point(184, 32)
        Me.comDateFormat3.Name = "comDateFormat3"
        Me.comDateFormat3.Size = New System.Drawing.Size(80, 22)
        Me.comDateFormat3.TabIndex = 6
        '
        'comDateFormat2
        '
        Me.comDateFormat2.Items.AddRange(New Object() {"Day", "Month", "Year"})
        Me.comDateFormat2.Location = New System.Drawing.Point(96, 32)
        Me.comDateFormat2.Name = "comDateFormat2"
        Me.comDateFormat2.Size = New System.Drawing.Size(80, 22)
        Me.comDateFormat2.TabIndex = 5
        '
        'comDateFormat1
        '
        Me.comDateFormat1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comDateFormat1.Items.AddRange(New Object() {"Day", "Month", "Year"})
        Me.comDateFormat1.Location = New System.Drawing.Point(12, 32)
        Me.comDateFormat1.Name = "comDateFormat1"
        Me.comDateFormat1.Size = New System.Drawing.Size(80, 22)
        Me.comDateFormat1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(104, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Date Format"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelYearFormat
        '
        Me.panelYearFormat.BackColor = System.Drawing.Color.Beige
        Me.panelYearFormat.Controls.Add(Me.NumericUpDown1)
        Me.panelYearFormat.Controls.Add(Me.lbl2Digit2)
        Me.panelYearFormat.Controls.Add(Me.lbl2Digit1)
        Me.panelYearFormat.Controls.Add(Me.Label5)
        Me.panelYearFormat.Controls.Add(Me.Label3)
        Me.panelYearFormat.Location = New System.Drawing.Point(292, 109)
        Me.panelYearFormat.Name = "panelYearFormat"
        Me.panelYearFormat.Size = New System.Drawing.Size(280, 64)
        Me.panelYearFormat.TabIndex = 6
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(128, 12)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown1.TabIndex = 11
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl2Digit2
        '
        Me.lbl2Digit2.Location = New System.Drawing.Point(92, 36)
        Me.lbl2Digit2.Name = "lbl2Digit2"
        Me.lbl2Digit2.Size = New System.Drawing.Size(160, 20)
        Me.lbl2Digit2.TabIndex = 10
        Me.lbl2Digit2.Text = "26 to 99    = 1926 to 1999"
        Me.lbl2Digit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl2Digit1
        '
        Me.lbl2Digit1.Location = New System.Drawing.Point(168, 12)
        Me.lbl2Digit1.Name = "lbl2Digit1"
        Me.lbl2Digit1.Size = New System.Drawing.Size(84, 20)
        Me.lbl2Digit1.TabIndex = 9
        Me.lbl2Digit1.Text = " = 2000 to 2025"
        Me.lbl2Digit1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(92, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "00 to"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 28)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "2 Digit Year Format"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmQIF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(612, 318)
        ' Mono sizes a window that has neither a control box nor a title as one with no caption,
        ' and keeps that size when the title comes, so the title is set first.
        Me.Text = "QIF Importer"
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFormat)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.panelAccount)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmQIF"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.panelAccount.ResumeLayout(False)
        Me.panelCreateNew.ResumeLayout(False)
        Me.panelExisting.ResumeLayout(False)
        Me.panelSkip.ResumeLayout(False)
        Me.panelFormat.ResumeLayout(False)
        Me.panelCategoryLine.ResumeLayout(False)
        Me.panelAccountDelimiter.ResumeLayout(False)
        Me.panelDateFormat.ResumeLayout(False)
        Me.panelYearFormat.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelAccount As PureComponents.NicePanel.NicePanel
    Friend WithEvents lblAccountChoice3 As System.Windows.Forms.Label
    Friend WithEvents btnAccountSkip As System.Windows.Forms.Button
    Friend WithEvents lblAccountChoice2 As System.Windows.Forms.Label
    Friend WithEvents btnExistingAccount As System.Windows.Forms.Button
    Friend WithEvents lblAccountChoice1 As System.Windows.Forms.Label
    Friend WithEvents btnAccountCreateNew As System.Windows.Forms.Button
    Friend WithEvents comAccounts As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comDateFormat1 As System.Windows.Forms.ComboBox
    Friend WithEvents comDateFormat2 As System.Windows.Forms.ComboBox
    Friend WithEvents comDateFormat3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl2Digit1 As System.Windows.Forms.Label
    Friend WithEvents lbl2Digit2 As System.Windows.Forms.Label
    Friend WithEvents lblDateExample As System.Windows.Forms.Label
    Friend WithEvents txtAccountDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents lblImportStart As System.Windows.Forms.Label
    Friend WithEvents panelFormat As PureComponents.NicePanel.NicePanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents comCategoryLine As System.Windows.Forms.ComboBox
    Friend WithEvents panelCreateNew As System.Windows.Forms.Panel
    Friend WithEvents panelExisting As System.Windows.Forms.Panel
    Friend WithEvents panelSkip As System.Windows.Forms.Panel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents panelCategoryLine As System.Windows.Forms.Panel
    Friend WithEvents panelAccountDelimiter As System.Windows.Forms.Panel
    Friend WithEvents panelDateFormat As System.Windows.Forms.Panel
    Friend WithEvents panelYearFormat As System.Windows.Forms.Panel

End Class
