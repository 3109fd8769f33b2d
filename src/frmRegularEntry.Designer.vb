Partial Class frmRegularEntry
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

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnAmountType As System.Windows.Forms.Button
    Friend WithEvents btnAmountTypeEx As System.Windows.Forms.Button
    Friend WithEvents btnProgrammerInfo As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents panelSeries As PureComponents.NicePanel.NicePanel
    Friend WithEvents btnViewException As System.Windows.Forms.Button
    Friend WithEvents panelSeriesBottom As System.Windows.Forms.Panel
    Friend WithEvents lblEntry As System.Windows.Forms.Label
    Friend WithEvents comEntry As System.Windows.Forms.ComboBox
    Friend WithEvents panelRepeat As System.Windows.Forms.Panel
    Friend WithEvents dateEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNumTrans As System.Windows.Forms.TextBox
    Friend WithEvents radioEndDate As System.Windows.Forms.RadioButton
    Friend WithEvents radioPayments As System.Windows.Forms.RadioButton
    Friend WithEvents radioUnlimited As System.Windows.Forms.RadioButton
    Friend WithEvents panelOptions As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As NumericalTextBox
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents comFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents dateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents comCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents comAccount As System.Windows.Forms.ComboBox
    Friend WithEvents panelException As PureComponents.NicePanel.NicePanel
    Friend WithEvents btnEditSeries As System.Windows.Forms.Button
    Friend WithEvents panelExceptionBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancelException As System.Windows.Forms.Button
    Friend WithEvents btnAddException As System.Windows.Forms.Button
    Friend WithEvents btnRemoveException As System.Windows.Forms.Button
    Friend WithEvents panelOptionsEx As System.Windows.Forms.Panel
    Friend WithEvents txtAmountEx As NumericalTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCommentEx As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents comCategoryEx As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents comAccountEx As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dateEx As System.Windows.Forms.DateTimePicker
    Friend WithEvents panelReplacedDate As System.Windows.Forms.Panel
    Friend WithEvents btnCreateEditEx As System.Windows.Forms.Button
    Friend WithEvents comReplacedDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblReplace As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRegularEntry))
        Dim ContainerImage11 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage()
        Dim HeaderImage11 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage()
        Dim HeaderImage12 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage()
        Dim PanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle()
        Dim ContainerStyle1 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle()
        Dim PanelHeaderStyle1 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle()
        Dim PanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle()
        Dim ContainerImage12 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage()
        Dim HeaderImage13 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage()
        Dim HeaderImage14 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage()
        Dim PanelStyle2 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle()
        Dim ContainerStyle2 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle()
        Dim PanelHeaderStyle3 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle()
        Dim PanelHeaderStyle4 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAmountType = New System.Windows.Forms.Button()
        Me.btnAmountTypeEx = New System.Windows.Forms.Button()
        Me.btnProgrammerInfo = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.panelSeries = New PureComponents.NicePanel.NicePanel()
        Me.btnViewException = New System.Windows.Forms.Button()
        Me.panelSeriesBottom = New System.Windows.Forms.Panel()
        Me.lblEntry = New System.Windows.Forms.Label()
        Me.comEntry = New System.Windows.Forms.ComboBox()
        Me.panelRepeat = New System.Windows.Forms.Panel()
        Me.dateEndDate = New System.Windows.Forms.DateTimePicker()
        Me.txtNumTrans = New System.Windows.Forms.TextBox()
        Me.radioEndDate = New System.Windows.Forms.RadioButton()
        Me.radioPayments = New System.Windows.Forms.RadioButton()
        Me.radioUnlimited = New System.Windows.Forms.RadioButton()
        Me.panelOptions = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAmount = New NumericalTextBox()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.comFrequency = New System.Windows.Forms.ComboBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.dateStart = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.comCategory = New System.Windows.Forms.ComboBox()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.comAccount = New System.Windows.Forms.ComboBox()
        Me.panelException = New PureComponents.NicePanel.NicePanel()
        Me.btnEditSeries = New System.Windows.Forms.Button()
        Me.panelExceptionBottom = New System.Windows.Forms.Panel()
        Me.btnCancelException = New System.Windows.Forms.Button()
        Me.btnAddException = New System.Windows.Forms.Button()
        Me.btnRemoveException = New System.Windows.Forms.Button()
        Me.panelOptionsEx = New System.Windows.Forms.Panel()
        Me.txtAmountEx = New NumericalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCommentEx = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.comCategoryEx = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.comAccountEx = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dateEx = New System.Windows.Forms.DateTimePicker()
        Me.panelReplacedDate = New System.Windows.Forms.Panel()
        Me.btnCreateEditEx = New System.Windows.Forms.Button()
        Me.comReplacedDate = New System.Windows.Forms.ComboBox()
        Me.lblReplace = New System.Windows.Forms.Label()
        Me.panelSeries.SuspendLayout()
        Me.panelSeriesBottom.SuspendLayout()
        Me.panelRepeat.SuspendLayout()
        Me.panelOptions.SuspendLayout()
        Me.panelException.SuspendLayout()
        Me.panelExceptionBottom.SuspendLayout()
        Me.panelOptionsEx.SuspendLayout()
        Me.panelReplacedDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(520, 16)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Scheduled Transaction"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(75, 15)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Red
        '
        'btnAmountType
        '
        Me.btnAmountType.ImageIndex = 0
        Me.btnAmountType.ImageList = Me.ImageList1
        Me.btnAmountType.Location = New System.Drawing.Point(400, 12)
        Me.btnAmountType.Name = "btnAmountType"
        Me.btnAmountType.Size = New System.Drawing.Size(84, 20)
        Me.btnAmountType.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.btnAmountType, "Click here to rotate between a withdrawal or a deposit")
        '
        'btnAmountTypeEx
        '
        Me.btnAmountTypeEx.ImageIndex = 0
        Me.btnAmountTypeEx.ImageList = Me.ImageList1
        Me.btnAmountTypeEx.Location = New System.Drawing.Point(390, 2)
        Me.btnAmountTypeEx.Name = "btnAmountTypeEx"
        Me.btnAmountTypeEx.Size = New System.Drawing.Size(84, 20)
        Me.btnAmountTypeEx.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.btnAmountTypeEx, "Click here to rotate between a withdrawal or a deposit")
        '
        'btnProgrammerInfo
        '
        Me.btnProgrammerInfo.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnProgrammerInfo.Location = New System.Drawing.Point(444, 8)
        Me.btnProgrammerInfo.Name = "btnProgrammerInfo"
        Me.btnProgrammerInfo.Size = New System.Drawing.Size(60, 16)
        Me.btnProgrammerInfo.TabIndex = 23
        Me.btnProgrammerInfo.Text = "Info"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(472, 368)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(380, 368)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(68, 24)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "OK"
        '
        'panelSeries
        '
        Me.panelSeries.BackColor = System.Drawing.Color.Transparent
        ContainerImage11.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage11.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage11.Image = Nothing
        ContainerImage11.Size = PureComponents.NicePanel.ContainerImageSize.Small
        ContainerImage11.Transparency = 50
        Me.panelSeries.ContainerImage = ContainerImage11
        Me.panelSeries.Controls.Add(Me.btnViewException)
        Me.panelSeries.Controls.Add(Me.panelSeriesBottom)
        Me.panelSeries.Controls.Add(Me.panelRepeat)
        Me.panelSeries.Controls.Add(Me.panelOptions)
        HeaderImage11.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage11.Image = Nothing
        Me.panelSeries.FooterImage = HeaderImage11
        Me.panelSeries.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.panelSeries.FooterVisible = False
        Me.panelSeries.ForeColor = System.Drawing.Color.Black
        HeaderImage12.ClipArt = PureComponents.NicePanel.ImageClipArt.ReversePin
        HeaderImage12.Image = Nothing
        Me.panelSeries.HeaderImage = HeaderImage12
        Me.panelSeries.HeaderText = "NicePanel1"
        Me.panelSeries.HeaderVisible = False
        Me.panelSeries.IsExpanded = True
        Me.panelSeries.Location = New System.Drawing.Point(-428, 72)
        Me.panelSeries.Name = "panelSeries"
        Me.panelSeries.OriginalFooterVisible = False
        Me.panelSeries.OriginalHeight = 308
        Me.panelSeries.Resizable = False
        Me.panelSeries.Size = New System.Drawing.Size(528, 328)
        ContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        ContainerStyle1.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        ContainerStyle1.BorderStyle = PureComponents.NicePanel.BorderStyle.Flat3D
        ContainerStyle1.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Left
        ContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        ContainerStyle1.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        ContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle1.ForeColor = System.Drawing.Color.Black
        ContainerStyle1.Shape = PureComponents.NicePanel.Shape.RoundedRectangle
        PanelStyle1.ContainerStyle = ContainerStyle1
        PanelHeaderStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle1.FillStyle = PureComponents.NicePanel.FillStyle.GradientVertical
        PanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(237, Byte), Integer))
        PanelHeaderStyle1.Size = PureComponents.NicePanel.PanelHeaderSize.Small
        PanelStyle1.FooterStyle = PanelHeaderStyle1
        PanelHeaderStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.GradientHorizontal
        PanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        PanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Medium
        PanelStyle1.HeaderStyle = PanelHeaderStyle2
        Me.panelSeries.Style = PanelStyle1
        Me.panelSeries.TabIndex = 30
        '
        'btnViewException
        '
        Me.btnViewException.Location = New System.Drawing.Point(404, 12)
        Me.btnViewException.Name = "btnViewException"
        Me.btnViewException.Size = New System.Drawing.Size(108, 20)
        Me.btnViewException.TabIndex = 32
        Me.btnViewException.Text = "Edit Exception Info"
        '
        'panelSeriesBottom
        '
        Me.panelSeriesBottom.Controls.Add(Me.lblEntry)
        Me.panelSeriesBottom.Controls.Add(Me.comEntry)
        Me.panelSeriesBottom.Location = New System.Drawing.Point(20, 272)
        Me.panelSeriesBottom.Name = "panelSeriesBottom"
        Me.panelSeriesBottom.Size = New System.Drawing.Size(496, 44)
        Me.panelSeriesBottom.TabIndex = 31
        '
        'lblEntry
        '
        Me.lblEntry.Location = New System.Drawing.Point(8, 12)
        Me.lblEntry.Name = "lblEntry"
        Me.lblEntry.Size = New System.Drawing.Size(236, 20)
        Me.lblEntry.TabIndex = 26
        Me.lblEntry.Text = "Automatic Entry of Transaction to Account..."
        Me.lblEntry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comEntry
        '
        Me.comEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comEntry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comEntry.Items.AddRange(New Object() {"No, only enter manually", "Yes, on due date", "Yes, 1 day after its due date", "Yes, 2 days after its due date", "Yes, 3 days after its due date", "Yes, 4 days after its due date", "Yes, 5 days after its due date", "Yes, 6 days after its due date", "Yes, 7 days after its due date"})
        Me.comEntry.Location = New System.Drawing.Point(248, 12)
        Me.comEntry.MaxDropDownItems = 14
        Me.comEntry.Name = "comEntry"
        Me.comEntry.Size = New System.Drawing.Size(236, 22)
        Me.comEntry.TabIndex = 23
        '
        'panelRepeat
        '
        Me.panelRepeat.BackColor = System.Drawing.Color.Transparent
        Me.panelRepeat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRepeat.Controls.Add(Me.dateEndDate)
        Me.panelRepeat.Controls.Add(Me.txtNumTrans)
        Me.panelRepeat.Controls.Add(Me.radioEndDate)
        Me.panelRepeat.Controls.Add(Me.radioPayments)
        Me.panelRepeat.Controls.Add(Me.radioUnlimited)
        Me.panelRepeat.Location = New System.Drawing.Point(20, 184)
        Me.panelRepeat.Name = "panelRepeat"
        Me.panelRepeat.Size = New System.Drawing.Size(496, 80)
        Me.panelRepeat.TabIndex = 30
        '
        'dateEndDate
        '
        Me.dateEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateEndDate.Location = New System.Drawing.Point(308, 28)
        Me.dateEndDate.Name = "dateEndDate"
        Me.dateEndDate.Size = New System.Drawing.Size(108, 20)
        Me.dateEndDate.TabIndex = 3
        '
        'txtNumTrans
        '
        Me.txtNumTrans.Location = New System.Drawing.Point(332, 28)
        Me.txtNumTrans.Name = "txtNumTrans"
        Me.txtNumTrans.Size = New System.Drawing.Size(68, 20)
        Me.txtNumTrans.TabIndex = 4
        Me.txtNumTrans.Text = ""
        '
        'radioEndDate
        '
        Me.radioEndDate.Location = New System.Drawing.Point(16, 52)
        Me.radioEndDate.Name = "radioEndDate"
        Me.radioEndDate.Size = New System.Drawing.Size(164, 20)
        Me.radioEndDate.TabIndex = 2
        Me.radioEndDate.Text = "Stop after a specific date..."
        '
        'radioPayments
        '
        Me.radioPayments.Location = New System.Drawing.Point(16, 28)
        Me.radioPayments.Name = "radioPayments"
        Me.radioPayments.Size = New System.Drawing.Size(260, 20)
        Me.radioPayments.TabIndex = 1
        Me.radioPayments.Text = "Stop after a specific number of entries..."
        '
        'radioUnlimited
        '
        Me.radioUnlimited.Checked = True
        Me.radioUnlimited.Location = New System.Drawing.Point(16, 4)
        Me.radioUnlimited.Name = "radioUnlimited"
        Me.radioUnlimited.Size = New System.Drawing.Size(136, 20)
        Me.radioUnlimited.TabIndex = 0
        Me.radioUnlimited.TabStop = True
        Me.radioUnlimited.Text = "Continue Indefinitely "
        '
        'panelOptions
        '
        Me.panelOptions.Controls.Add(Me.Label2)
        Me.panelOptions.Controls.Add(Me.btnAmountType)
        Me.panelOptions.Controls.Add(Me.txtAmount)
        Me.panelOptions.Controls.Add(Me.lblFrequency)
        Me.panelOptions.Controls.Add(Me.comFrequency)
        Me.panelOptions.Controls.Add(Me.txtComment)
        Me.panelOptions.Controls.Add(Me.lblComment)
        Me.panelOptions.Controls.Add(Me.dateStart)
        Me.panelOptions.Controls.Add(Me.lblDate)
        Me.panelOptions.Controls.Add(Me.lblCategory)
        Me.panelOptions.Controls.Add(Me.comCategory)
        Me.panelOptions.Controls.Add(Me.lblAccount)
        Me.panelOptions.Controls.Add(Me.comAccount)
        Me.panelOptions.Location = New System.Drawing.Point(16, 40)
        Me.panelOptions.Name = "panelOptions"
        Me.panelOptions.Size = New System.Drawing.Size(496, 132)
        Me.panelOptions.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(236, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Amount"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(320, 12)
        Me.txtAmount.MaxValue = 9223372036854775807
        Me.txtAmount.MinValue = 0
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(72, 20)
        Me.txtAmount.TabIndex = 21
        Me.txtAmount.Text = "txtAmount"
        '
        'lblFrequency
        '
        Me.lblFrequency.Location = New System.Drawing.Point(236, 48)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(76, 16)
        Me.lblFrequency.TabIndex = 30
        Me.lblFrequency.Text = "Frequency"
        Me.lblFrequency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comFrequency
        '
        Me.comFrequency.Location = New System.Drawing.Point(320, 44)
        Me.comFrequency.MaxDropDownItems = 15
        Me.comFrequency.Name = "comFrequency"
        Me.comFrequency.Size = New System.Drawing.Size(168, 22)
        Me.comFrequency.TabIndex = 23
        Me.comFrequency.Text = "comFrequency"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Location = New System.Drawing.Point(64, 104)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(420, 20)
        Me.txtComment.TabIndex = 27
        Me.txtComment.Text = "txtComment"
        '
        'lblComment
        '
        Me.lblComment.Location = New System.Drawing.Point(0, 108)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(60, 20)
        Me.lblComment.TabIndex = 28
        Me.lblComment.Text = "Comment"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dateStart
        '
        Me.dateStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateStart.Location = New System.Drawing.Point(64, 8)
        Me.dateStart.Name = "dateStart"
        Me.dateStart.Size = New System.Drawing.Size(148, 20)
        Me.dateStart.TabIndex = 29
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(0, 8)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(60, 20)
        Me.lblDate.TabIndex = 24
        Me.lblDate.Text = "Start Date"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCategory
        '
        Me.lblCategory.Location = New System.Drawing.Point(0, 72)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(60, 24)
        Me.lblCategory.TabIndex = 26
        Me.lblCategory.Text = "Category"
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comCategory
        '
        Me.comCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comCategory.Location = New System.Drawing.Point(64, 72)
        Me.comCategory.MaxDropDownItems = 15
        Me.comCategory.Name = "comCategory"
        Me.comCategory.Size = New System.Drawing.Size(148, 22)
        Me.comCategory.TabIndex = 25
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(0, 40)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(60, 24)
        Me.lblAccount.TabIndex = 31
        Me.lblAccount.Text = "Account"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comAccount
        '
        Me.comAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comAccount.Location = New System.Drawing.Point(64, 40)
        Me.comAccount.MaxDropDownItems = 10
        Me.comAccount.Name = "comAccount"
        Me.comAccount.Size = New System.Drawing.Size(148, 22)
        Me.comAccount.TabIndex = 22
        '
        'panelException
        '
        Me.panelException.BackColor = System.Drawing.Color.Transparent
        ContainerImage12.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage12.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage12.Image = Nothing
        ContainerImage12.Size = PureComponents.NicePanel.ContainerImageSize.Small
        ContainerImage12.Transparency = 50
        Me.panelException.ContainerImage = ContainerImage12
        Me.panelException.Controls.Add(Me.btnEditSeries)
        Me.panelException.Controls.Add(Me.panelExceptionBottom)
        Me.panelException.Controls.Add(Me.panelOptionsEx)
        Me.panelException.Controls.Add(Me.panelReplacedDate)
        HeaderImage13.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage13.Image = Nothing
        Me.panelException.FooterImage = HeaderImage13
        Me.panelException.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.panelException.FooterVisible = False
        Me.panelException.ForeColor = System.Drawing.Color.Black
        HeaderImage14.ClipArt = PureComponents.NicePanel.ImageClipArt.ReversePin
        HeaderImage14.Image = Nothing
        Me.panelException.HeaderImage = HeaderImage14
        Me.panelException.HeaderText = "NicePanel1"
        Me.panelException.HeaderVisible = False
        Me.panelException.IsExpanded = True
        Me.panelException.Location = New System.Drawing.Point(520, 136)
        Me.panelException.Name = "panelException"
        Me.panelException.OriginalFooterVisible = False
        Me.panelException.OriginalHeight = 0
        Me.panelException.Resizable = False
        Me.panelException.Size = New System.Drawing.Size(524, 328)
        ContainerStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        ContainerStyle2.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        ContainerStyle2.BorderStyle = PureComponents.NicePanel.BorderStyle.Flat3D
        ContainerStyle2.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Left
        ContainerStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        ContainerStyle2.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        ContainerStyle2.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle2.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle2.ForeColor = System.Drawing.Color.Black
        ContainerStyle2.Shape = PureComponents.NicePanel.Shape.RoundedRectangle
        PanelStyle2.ContainerStyle = ContainerStyle2
        PanelHeaderStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle3.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle3.FadeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle3.FillStyle = PureComponents.NicePanel.FillStyle.GradientVertical
        PanelHeaderStyle3.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle3.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle3.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(237, Byte), Integer))
        PanelHeaderStyle3.Size = PureComponents.NicePanel.PanelHeaderSize.Small
        PanelStyle2.FooterStyle = PanelHeaderStyle3
        PanelHeaderStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle4.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle4.FadeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle4.FillStyle = PureComponents.NicePanel.FillStyle.GradientHorizontal
        PanelHeaderStyle4.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle4.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle4.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        PanelHeaderStyle4.Size = PureComponents.NicePanel.PanelHeaderSize.Medium
        PanelStyle2.HeaderStyle = PanelHeaderStyle4
        Me.panelException.Style = PanelStyle2
        Me.panelException.TabIndex = 31
        '
        'btnEditSeries
        '
        Me.btnEditSeries.Location = New System.Drawing.Point(412, 8)
        Me.btnEditSeries.Name = "btnEditSeries"
        Me.btnEditSeries.Size = New System.Drawing.Size(96, 20)
        Me.btnEditSeries.TabIndex = 29
        Me.btnEditSeries.Text = "Edit Series Info"
        '
        'panelExceptionBottom
        '
        Me.panelExceptionBottom.Controls.Add(Me.btnCancelException)
        Me.panelExceptionBottom.Controls.Add(Me.btnAddException)
        Me.panelExceptionBottom.Controls.Add(Me.btnRemoveException)
        Me.panelExceptionBottom.Location = New System.Drawing.Point(8, 272)
        Me.panelExceptionBottom.Name = "panelExceptionBottom"
        Me.panelExceptionBottom.Size = New System.Drawing.Size(500, 44)
        Me.panelExceptionBottom.TabIndex = 28
        '
        'btnCancelException
        '
        Me.btnCancelException.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelException.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelException.Location = New System.Drawing.Point(364, 12)
        Me.btnCancelException.Name = "btnCancelException"
        Me.btnCancelException.Size = New System.Drawing.Size(124, 24)
        Me.btnCancelException.TabIndex = 28
        Me.btnCancelException.Text = "Discard Changes"
        '
        'btnAddException
        '
        Me.btnAddException.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddException.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddException.Location = New System.Drawing.Point(24, 12)
        Me.btnAddException.Name = "btnAddException"
        Me.btnAddException.Size = New System.Drawing.Size(124, 24)
        Me.btnAddException.TabIndex = 27
        Me.btnAddException.Text = "Add Exception"
        '
        'btnRemoveException
        '
        Me.btnRemoveException.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveException.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveException.Location = New System.Drawing.Point(194, 12)
        Me.btnRemoveException.Name = "btnRemoveException"
        Me.btnRemoveException.Size = New System.Drawing.Size(124, 24)
        Me.btnRemoveException.TabIndex = 26
        Me.btnRemoveException.Text = "Remove Exception"
        '
        'panelOptionsEx
        '
        Me.panelOptionsEx.Controls.Add(Me.btnAmountTypeEx)
        Me.panelOptionsEx.Controls.Add(Me.txtAmountEx)
        Me.panelOptionsEx.Controls.Add(Me.Label6)
        Me.panelOptionsEx.Controls.Add(Me.txtCommentEx)
        Me.panelOptionsEx.Controls.Add(Me.Label5)
        Me.panelOptionsEx.Controls.Add(Me.comCategoryEx)
        Me.panelOptionsEx.Controls.Add(Me.Label4)
        Me.panelOptionsEx.Controls.Add(Me.comAccountEx)
        Me.panelOptionsEx.Controls.Add(Me.Label3)
        Me.panelOptionsEx.Controls.Add(Me.Label1)
        Me.panelOptionsEx.Controls.Add(Me.dateEx)
        Me.panelOptionsEx.Location = New System.Drawing.Point(12, 128)
        Me.panelOptionsEx.Name = "panelOptionsEx"
        Me.panelOptionsEx.Size = New System.Drawing.Size(496, 136)
        Me.panelOptionsEx.TabIndex = 27
        '
        'txtAmountEx
        '
        Me.txtAmountEx.Location = New System.Drawing.Point(310, 2)
        Me.txtAmountEx.MaxValue = 9223372036854775807
        Me.txtAmountEx.MinValue = 0
        Me.txtAmountEx.Name = "txtAmountEx"
        Me.txtAmountEx.Size = New System.Drawing.Size(72, 20)
        Me.txtAmountEx.TabIndex = 50
        Me.txtAmountEx.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(226, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Amount"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCommentEx
        '
        Me.txtCommentEx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentEx.Location = New System.Drawing.Point(66, 108)
        Me.txtCommentEx.Name = "txtCommentEx"
        Me.txtCommentEx.Size = New System.Drawing.Size(416, 20)
        Me.txtCommentEx.TabIndex = 48
        Me.txtCommentEx.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(-2, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 20)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Comment"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comCategoryEx
        '
        Me.comCategoryEx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comCategoryEx.Location = New System.Drawing.Point(66, 72)
        Me.comCategoryEx.MaxDropDownItems = 15
        Me.comCategoryEx.Name = "comCategoryEx"
        Me.comCategoryEx.Size = New System.Drawing.Size(148, 22)
        Me.comCategoryEx.TabIndex = 46
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(-2, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 24)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Category"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comAccountEx
        '
        Me.comAccountEx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comAccountEx.Location = New System.Drawing.Point(66, 36)
        Me.comAccountEx.MaxDropDownItems = 10
        Me.comAccountEx.Name = "comAccountEx"
        Me.comAccountEx.Size = New System.Drawing.Size(148, 22)
        Me.comAccountEx.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(-2, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 24)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Account"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(-2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dateEx
        '
        Me.dateEx.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateEx.Location = New System.Drawing.Point(66, 2)
        Me.dateEx.Name = "dateEx"
        Me.dateEx.Size = New System.Drawing.Size(148, 20)
        Me.dateEx.TabIndex = 41
        '
        'panelReplacedDate
        '
        Me.panelReplacedDate.BackColor = System.Drawing.Color.Transparent
        Me.panelReplacedDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelReplacedDate.Controls.Add(Me.btnCreateEditEx)
        Me.panelReplacedDate.Controls.Add(Me.comReplacedDate)
        Me.panelReplacedDate.Controls.Add(Me.lblReplace)
        Me.panelReplacedDate.Location = New System.Drawing.Point(12, 36)
        Me.panelReplacedDate.Name = "panelReplacedDate"
        Me.panelReplacedDate.Size = New System.Drawing.Size(496, 80)
        Me.panelReplacedDate.TabIndex = 22
        '
        'btnCreateEditEx
        '
        Me.btnCreateEditEx.Location = New System.Drawing.Point(384, 28)
        Me.btnCreateEditEx.Name = "btnCreateEditEx"
        Me.btnCreateEditEx.Size = New System.Drawing.Size(76, 24)
        Me.btnCreateEditEx.TabIndex = 2
        Me.btnCreateEditEx.Text = "C or E"
        '
        'comReplacedDate
        '
        Me.comReplacedDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comReplacedDate.Location = New System.Drawing.Point(272, 28)
        Me.comReplacedDate.Name = "comReplacedDate"
        Me.comReplacedDate.Size = New System.Drawing.Size(104, 22)
        Me.comReplacedDate.TabIndex = 1
        '
        'lblReplace
        '
        Me.lblReplace.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReplace.Location = New System.Drawing.Point(24, 12)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.Size = New System.Drawing.Size(212, 52)
        Me.lblReplace.TabIndex = 0
        Me.lblReplace.Text = "Select which scheduled transaction you want to create or edit an exception for..."
        Me.lblReplace.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRegularEntry
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(550, 404)
        Me.Controls.Add(Me.panelException)
        Me.Controls.Add(Me.panelSeries)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnProgrammerInfo)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegularEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scheduled Transaction"
        Me.panelSeries.ResumeLayout(False)
        Me.panelSeriesBottom.ResumeLayout(False)
        Me.panelRepeat.ResumeLayout(False)
        Me.panelOptions.ResumeLayout(False)
        Me.panelException.ResumeLayout(False)
        Me.panelExceptionBottom.ResumeLayout(False)
        Me.panelOptionsEx.ResumeLayout(False)
        Me.panelReplacedDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
