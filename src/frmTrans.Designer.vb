Partial Class frmTrans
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

    Friend WithEvents picNote150 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote100 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote90 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote80 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote70 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents picNote300 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote60 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote400 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote500 As System.Windows.Forms.PictureBox
    Friend WithEvents chkTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents picNote50 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents txtCategoryView As System.Windows.Forms.TextBox
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents txtDateView As System.Windows.Forms.TextBox
    Friend WithEvents picNote40 As System.Windows.Forms.PictureBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtFromView As System.Windows.Forms.TextBox
    Friend WithEvents txtToView As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelEdit As System.Windows.Forms.Button
    Friend WithEvents btnSplit As System.Windows.Forms.Button
    Friend WithEvents panelList As PureComponents.NicePanel.NicePanel
    Friend WithEvents panelOptions As PureComponents.NicePanel.NicePanel
    Friend WithEvents picNote30 As System.Windows.Forms.PictureBox
    Friend WithEvents btnTransInfoProgrammer As System.Windows.Forms.Button
    Friend WithEvents txtAmountView As System.Windows.Forms.TextBox
    Friend WithEvents picNote20 As System.Windows.Forms.PictureBox
    Friend WithEvents picNote10 As System.Windows.Forms.PictureBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents lblTransferFrom As System.Windows.Forms.Label
    Friend WithEvents lblTransferTo As System.Windows.Forms.Label
    Friend WithEvents comAccounts As System.Windows.Forms.ComboBox
    Friend WithEvents btnAmountType As System.Windows.Forms.Button
    Friend WithEvents txtAmount As NumericalTextBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents picNote200 As System.Windows.Forms.PictureBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents EntryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents comCategory As System.Windows.Forms.ComboBox
    Friend WithEvents comFrom As System.Windows.Forms.ComboBox
    Friend WithEvents comTo As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTrans))
        Dim ContainerImage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim HeaderImage3 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage4 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle1 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle1 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim ContainerImage2 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim HeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelStyle2 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle2 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle3 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle4 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Me.btnSplit = New System.Windows.Forms.Button
        Me.txtToView = New System.Windows.Forms.TextBox
        Me.txtFromView = New System.Windows.Forms.TextBox
        Me.txtDateView = New System.Windows.Forms.TextBox
        Me.txtCategoryView = New System.Windows.Forms.TextBox
        Me.chkTransfer = New System.Windows.Forms.CheckBox
        Me.btnAmountType = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.picNote500 = New System.Windows.Forms.PictureBox
        Me.picNote400 = New System.Windows.Forms.PictureBox
        Me.picNote300 = New System.Windows.Forms.PictureBox
        Me.picNote200 = New System.Windows.Forms.PictureBox
        Me.picNote150 = New System.Windows.Forms.PictureBox
        Me.picNote100 = New System.Windows.Forms.PictureBox
        Me.picNote90 = New System.Windows.Forms.PictureBox
        Me.picNote80 = New System.Windows.Forms.PictureBox
        Me.picNote70 = New System.Windows.Forms.PictureBox
        Me.picNote60 = New System.Windows.Forms.PictureBox
        Me.picNote50 = New System.Windows.Forms.PictureBox
        Me.picNote40 = New System.Windows.Forms.PictureBox
        Me.picNote30 = New System.Windows.Forms.PictureBox
        Me.picNote20 = New System.Windows.Forms.PictureBox
        Me.picNote10 = New System.Windows.Forms.PictureBox
        Me.txtAmount = New TheMoneyProgram.NumericalTextBox
        Me.EntryDate = New System.Windows.Forms.DateTimePicker
        Me.btnEnter = New System.Windows.Forms.Button
        Me.btnCancelEdit = New System.Windows.Forms.Button
        Me.comTo = New System.Windows.Forms.ComboBox
        Me.lblTransferTo = New System.Windows.Forms.Label
        Me.comFrom = New System.Windows.Forms.ComboBox
        Me.lblTransferFrom = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.comCategory = New System.Windows.Forms.ComboBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.comAccounts = New System.Windows.Forms.ComboBox
        Me.btnView = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.panelOptions = New PureComponents.NicePanel.NicePanel
        Me.txtAmountView = New System.Windows.Forms.TextBox
        Me.btnTransInfoProgrammer = New System.Windows.Forms.Button
        Me.panelList = New PureComponents.NicePanel.NicePanel
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelOptions.SuspendLayout()
        Me.panelList.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSplit
        '
        Me.btnSplit.Location = New System.Drawing.Point(432, 32)
        Me.btnSplit.Name = "btnSplit"
        Me.btnSplit.Size = New System.Drawing.Size(20, 20)
        Me.btnSplit.TabIndex = 43
        Me.btnSplit.Text = "S"
        '
        'txtToView
        '
        Me.txtToView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToView.Location = New System.Drawing.Point(268, 80)
        Me.txtToView.Name = "txtToView"
        Me.txtToView.ReadOnly = True
        Me.txtToView.Size = New System.Drawing.Size(160, 20)
        Me.txtToView.TabIndex = 42
        Me.txtToView.Text = ""
        '
        'txtFromView
        '
        Me.txtFromView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromView.Location = New System.Drawing.Point(64, 84)
        Me.txtFromView.Name = "txtFromView"
        Me.txtFromView.ReadOnly = True
        Me.txtFromView.Size = New System.Drawing.Size(160, 20)
        Me.txtFromView.TabIndex = 41
        Me.txtFromView.Text = ""
        '
        'txtDateView
        '
        Me.txtDateView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateView.Location = New System.Drawing.Point(64, 8)
        Me.txtDateView.Name = "txtDateView"
        Me.txtDateView.ReadOnly = True
        Me.txtDateView.Size = New System.Drawing.Size(112, 20)
        Me.txtDateView.TabIndex = 40
        Me.txtDateView.Text = ""
        '
        'txtCategoryView
        '
        Me.txtCategoryView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCategoryView.Location = New System.Drawing.Point(252, 32)
        Me.txtCategoryView.Name = "txtCategoryView"
        Me.txtCategoryView.ReadOnly = True
        Me.txtCategoryView.Size = New System.Drawing.Size(172, 20)
        Me.txtCategoryView.TabIndex = 39
        Me.txtCategoryView.Text = ""
        '
        'chkTransfer
        '
        Me.chkTransfer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer.Location = New System.Drawing.Point(12, 120)
        Me.chkTransfer.Name = "chkTransfer"
        Me.chkTransfer.Size = New System.Drawing.Size(76, 16)
        Me.chkTransfer.TabIndex = 38
        Me.chkTransfer.Text = "Transfer"
        '
        'btnAmountType
        '
        Me.btnAmountType.ImageIndex = 0
        Me.btnAmountType.ImageList = Me.ImageList1
        Me.btnAmountType.Location = New System.Drawing.Point(344, 8)
        Me.btnAmountType.Name = "btnAmountType"
        Me.btnAmountType.Size = New System.Drawing.Size(84, 20)
        Me.btnAmountType.TabIndex = 37
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(75, 15)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Red
        '
        'picNote500
        '
        Me.picNote500.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote500.Image = CType(resources.GetObject("picNote500.Image"), System.Drawing.Image)
        Me.picNote500.Location = New System.Drawing.Point(104, 112)
        Me.picNote500.Name = "picNote500"
        Me.picNote500.Size = New System.Drawing.Size(50, 21)
        Me.picNote500.TabIndex = 36
        Me.picNote500.TabStop = False
        Me.picNote500.Tag = "500"
        '
        'picNote400
        '
        Me.picNote400.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote400.Image = CType(resources.GetObject("picNote400.Image"), System.Drawing.Image)
        Me.picNote400.Location = New System.Drawing.Point(104, 112)
        Me.picNote400.Name = "picNote400"
        Me.picNote400.Size = New System.Drawing.Size(50, 21)
        Me.picNote400.TabIndex = 35
        Me.picNote400.TabStop = False
        Me.picNote400.Tag = "400"
        '
        'picNote300
        '
        Me.picNote300.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote300.Image = CType(resources.GetObject("picNote300.Image"), System.Drawing.Image)
        Me.picNote300.Location = New System.Drawing.Point(108, 116)
        Me.picNote300.Name = "picNote300"
        Me.picNote300.Size = New System.Drawing.Size(50, 21)
        Me.picNote300.TabIndex = 34
        Me.picNote300.TabStop = False
        Me.picNote300.Tag = "300"
        '
        'picNote200
        '
        Me.picNote200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote200.Image = CType(resources.GetObject("picNote200.Image"), System.Drawing.Image)
        Me.picNote200.Location = New System.Drawing.Point(104, 112)
        Me.picNote200.Name = "picNote200"
        Me.picNote200.Size = New System.Drawing.Size(50, 21)
        Me.picNote200.TabIndex = 33
        Me.picNote200.TabStop = False
        Me.picNote200.Tag = "200"
        '
        'picNote150
        '
        Me.picNote150.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote150.Image = CType(resources.GetObject("picNote150.Image"), System.Drawing.Image)
        Me.picNote150.Location = New System.Drawing.Point(108, 112)
        Me.picNote150.Name = "picNote150"
        Me.picNote150.Size = New System.Drawing.Size(50, 21)
        Me.picNote150.TabIndex = 32
        Me.picNote150.TabStop = False
        Me.picNote150.Tag = "150"
        '
        'picNote100
        '
        Me.picNote100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote100.Image = CType(resources.GetObject("picNote100.Image"), System.Drawing.Image)
        Me.picNote100.Location = New System.Drawing.Point(104, 112)
        Me.picNote100.Name = "picNote100"
        Me.picNote100.Size = New System.Drawing.Size(50, 21)
        Me.picNote100.TabIndex = 31
        Me.picNote100.TabStop = False
        Me.picNote100.Tag = "100"
        '
        'picNote90
        '
        Me.picNote90.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote90.Image = CType(resources.GetObject("picNote90.Image"), System.Drawing.Image)
        Me.picNote90.Location = New System.Drawing.Point(104, 112)
        Me.picNote90.Name = "picNote90"
        Me.picNote90.Size = New System.Drawing.Size(50, 21)
        Me.picNote90.TabIndex = 30
        Me.picNote90.TabStop = False
        Me.picNote90.Tag = "90"
        '
        'picNote80
        '
        Me.picNote80.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote80.Image = CType(resources.GetObject("picNote80.Image"), System.Drawing.Image)
        Me.picNote80.Location = New System.Drawing.Point(100, 112)
        Me.picNote80.Name = "picNote80"
        Me.picNote80.Size = New System.Drawing.Size(50, 21)
        Me.picNote80.TabIndex = 29
        Me.picNote80.TabStop = False
        Me.picNote80.Tag = "80"
        '
        'picNote70
        '
        Me.picNote70.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote70.Image = CType(resources.GetObject("picNote70.Image"), System.Drawing.Image)
        Me.picNote70.Location = New System.Drawing.Point(104, 116)
        Me.picNote70.Name = "picNote70"
        Me.picNote70.Size = New System.Drawing.Size(50, 21)
        Me.picNote70.TabIndex = 28
        Me.picNote70.TabStop = False
        Me.picNote70.Tag = "70"
        '
        'picNote60
        '
        Me.picNote60.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote60.Image = CType(resources.GetObject("picNote60.Image"), System.Drawing.Image)
        Me.picNote60.Location = New System.Drawing.Point(104, 112)
        Me.picNote60.Name = "picNote60"
        Me.picNote60.Size = New System.Drawing.Size(50, 21)
        Me.picNote60.TabIndex = 27
        Me.picNote60.TabStop = False
        Me.picNote60.Tag = "60"
        '
        'picNote50
        '
        Me.picNote50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote50.Image = CType(resources.GetObject("picNote50.Image"), System.Drawing.Image)
        Me.picNote50.Location = New System.Drawing.Point(108, 112)
        Me.picNote50.Name = "picNote50"
        Me.picNote50.Size = New System.Drawing.Size(50, 21)
        Me.picNote50.TabIndex = 26
        Me.picNote50.TabStop = False
        Me.picNote50.Tag = "50"
        '
        'picNote40
        '
        Me.picNote40.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote40.Image = CType(resources.GetObject("picNote40.Image"), System.Drawing.Image)
        Me.picNote40.Location = New System.Drawing.Point(108, 112)
        Me.picNote40.Name = "picNote40"
        Me.picNote40.Size = New System.Drawing.Size(50, 21)
        Me.picNote40.TabIndex = 25
        Me.picNote40.TabStop = False
        Me.picNote40.Tag = "40"
        '
        'picNote30
        '
        Me.picNote30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote30.Image = CType(resources.GetObject("picNote30.Image"), System.Drawing.Image)
        Me.picNote30.Location = New System.Drawing.Point(104, 112)
        Me.picNote30.Name = "picNote30"
        Me.picNote30.Size = New System.Drawing.Size(50, 21)
        Me.picNote30.TabIndex = 24
        Me.picNote30.TabStop = False
        Me.picNote30.Tag = "30"
        '
        'picNote20
        '
        Me.picNote20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote20.Image = CType(resources.GetObject("picNote20.Image"), System.Drawing.Image)
        Me.picNote20.Location = New System.Drawing.Point(108, 112)
        Me.picNote20.Name = "picNote20"
        Me.picNote20.Size = New System.Drawing.Size(50, 21)
        Me.picNote20.TabIndex = 23
        Me.picNote20.TabStop = False
        Me.picNote20.Tag = "20"
        '
        'picNote10
        '
        Me.picNote10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNote10.Image = CType(resources.GetObject("picNote10.Image"), System.Drawing.Image)
        Me.picNote10.Location = New System.Drawing.Point(104, 112)
        Me.picNote10.Name = "picNote10"
        Me.picNote10.Size = New System.Drawing.Size(50, 21)
        Me.picNote10.TabIndex = 22
        Me.picNote10.TabStop = False
        Me.picNote10.Tag = "10"
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(252, 8)
        Me.txtAmount.MaxValue = System.Int64.MaxValue
        Me.txtAmount.MinValue = 0
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtAmount.TabIndex = 21
        Me.txtAmount.Text = "txtAmount"
        '
        'EntryDate
        '
        Me.EntryDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EntryDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EntryDate.Location = New System.Drawing.Point(64, 8)
        Me.EntryDate.Name = "EntryDate"
        Me.EntryDate.Size = New System.Drawing.Size(112, 20)
        Me.EntryDate.TabIndex = 19
        '
        'btnEnter
        '
        Me.btnEnter.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnEnter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnter.Location = New System.Drawing.Point(324, 116)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(48, 24)
        Me.btnEnter.TabIndex = 18
        Me.btnEnter.Text = "OK"
        '
        'btnCancelEdit
        '
        Me.btnCancelEdit.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCancelEdit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelEdit.Location = New System.Drawing.Point(384, 116)
        Me.btnCancelEdit.Name = "btnCancelEdit"
        Me.btnCancelEdit.Size = New System.Drawing.Size(48, 24)
        Me.btnCancelEdit.TabIndex = 17
        Me.btnCancelEdit.Text = "Cancel"
        '
        'comTo
        '
        Me.comTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comTo.Location = New System.Drawing.Point(268, 80)
        Me.comTo.Name = "comTo"
        Me.comTo.Size = New System.Drawing.Size(160, 22)
        Me.comTo.TabIndex = 16
        Me.comTo.Text = "comTo"
        '
        'lblTransferTo
        '
        Me.lblTransferTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransferTo.Location = New System.Drawing.Point(240, 80)
        Me.lblTransferTo.Name = "lblTransferTo"
        Me.lblTransferTo.Size = New System.Drawing.Size(24, 24)
        Me.lblTransferTo.TabIndex = 15
        Me.lblTransferTo.Text = "To"
        Me.lblTransferTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comFrom
        '
        Me.comFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comFrom.Location = New System.Drawing.Point(64, 80)
        Me.comFrom.Name = "comFrom"
        Me.comFrom.Size = New System.Drawing.Size(160, 22)
        Me.comFrom.TabIndex = 14
        Me.comFrom.Text = "comFrom"
        '
        'lblTransferFrom
        '
        Me.lblTransferFrom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransferFrom.Location = New System.Drawing.Point(0, 80)
        Me.lblTransferFrom.Name = "lblTransferFrom"
        Me.lblTransferFrom.Size = New System.Drawing.Size(56, 24)
        Me.lblTransferFrom.TabIndex = 13
        Me.lblTransferFrom.Text = "From"
        Me.lblTransferFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComment.Location = New System.Drawing.Point(64, 56)
        Me.txtComment.MaxLength = 10
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(368, 20)
        Me.txtComment.TabIndex = 12
        Me.txtComment.Text = ""
        '
        'lblComment
        '
        Me.lblComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.Location = New System.Drawing.Point(0, 56)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(56, 24)
        Me.lblComment.TabIndex = 11
        Me.lblComment.Text = "Comment"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(64, 32)
        Me.txtNumber.MaxLength = 10
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(112, 20)
        Me.txtNumber.TabIndex = 10
        Me.txtNumber.Text = ""
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(0, 32)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(56, 20)
        Me.lblNumber.TabIndex = 9
        Me.lblNumber.Text = "Number"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comCategory
        '
        Me.comCategory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comCategory.Location = New System.Drawing.Point(252, 32)
        Me.comCategory.Name = "comCategory"
        Me.comCategory.Size = New System.Drawing.Size(176, 22)
        Me.comCategory.TabIndex = 8
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.Location = New System.Drawing.Point(184, 32)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(64, 24)
        Me.lblCategory.TabIndex = 7
        Me.lblCategory.Text = "Category"
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(184, 8)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(64, 24)
        Me.lblAmount.TabIndex = 6
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(0, 8)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(56, 24)
        Me.lblDate.TabIndex = 4
        Me.lblDate.Text = "Date"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowSorting = False
        Me.DataGrid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.FlatMode = True
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 60)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeaderWidth = 10
        Me.DataGrid1.Size = New System.Drawing.Size(459, 148)
        Me.DataGrid1.TabIndex = 2
        '
        'comAccounts
        '
        Me.comAccounts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comAccounts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comAccounts.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comAccounts.Location = New System.Drawing.Point(292, 32)
        Me.comAccounts.Name = "comAccounts"
        Me.comAccounts.Size = New System.Drawing.Size(124, 20)
        Me.comAccounts.TabIndex = 3
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.Location = New System.Drawing.Point(423, 32)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(40, 20)
        Me.btnView.TabIndex = 4
        Me.btnView.Text = "View"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(12, 32)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 20)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "New Entry"
        '
        'panelOptions
        '
        Me.panelOptions.BackColor = System.Drawing.Color.Transparent
        Me.panelOptions.CollapseButton = False
        ContainerImage1.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage1.Image = Nothing
        ContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Custom
        ContainerImage1.Transparency = 50
        Me.panelOptions.ContainerImage = ContainerImage1
        Me.panelOptions.ContextMenuButton = False
        Me.panelOptions.Controls.Add(Me.txtAmountView)
        Me.panelOptions.Controls.Add(Me.btnTransInfoProgrammer)
        Me.panelOptions.Controls.Add(Me.btnSplit)
        Me.panelOptions.Controls.Add(Me.txtToView)
        Me.panelOptions.Controls.Add(Me.txtFromView)
        Me.panelOptions.Controls.Add(Me.txtDateView)
        Me.panelOptions.Controls.Add(Me.txtCategoryView)
        Me.panelOptions.Controls.Add(Me.chkTransfer)
        Me.panelOptions.Controls.Add(Me.btnAmountType)
        Me.panelOptions.Controls.Add(Me.picNote500)
        Me.panelOptions.Controls.Add(Me.picNote400)
        Me.panelOptions.Controls.Add(Me.picNote300)
        Me.panelOptions.Controls.Add(Me.picNote200)
        Me.panelOptions.Controls.Add(Me.picNote150)
        Me.panelOptions.Controls.Add(Me.picNote100)
        Me.panelOptions.Controls.Add(Me.picNote90)
        Me.panelOptions.Controls.Add(Me.picNote80)
        Me.panelOptions.Controls.Add(Me.picNote70)
        Me.panelOptions.Controls.Add(Me.picNote60)
        Me.panelOptions.Controls.Add(Me.picNote50)
        Me.panelOptions.Controls.Add(Me.picNote40)
        Me.panelOptions.Controls.Add(Me.picNote30)
        Me.panelOptions.Controls.Add(Me.picNote20)
        Me.panelOptions.Controls.Add(Me.picNote10)
        Me.panelOptions.Controls.Add(Me.txtAmount)
        Me.panelOptions.Controls.Add(Me.EntryDate)
        Me.panelOptions.Controls.Add(Me.btnEnter)
        Me.panelOptions.Controls.Add(Me.btnCancelEdit)
        Me.panelOptions.Controls.Add(Me.comTo)
        Me.panelOptions.Controls.Add(Me.lblTransferTo)
        Me.panelOptions.Controls.Add(Me.comFrom)
        Me.panelOptions.Controls.Add(Me.lblTransferFrom)
        Me.panelOptions.Controls.Add(Me.txtComment)
        Me.panelOptions.Controls.Add(Me.lblComment)
        Me.panelOptions.Controls.Add(Me.txtNumber)
        Me.panelOptions.Controls.Add(Me.lblNumber)
        Me.panelOptions.Controls.Add(Me.comCategory)
        Me.panelOptions.Controls.Add(Me.lblCategory)
        Me.panelOptions.Controls.Add(Me.lblAmount)
        Me.panelOptions.Controls.Add(Me.lblDate)
        Me.panelOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        HeaderImage3.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage3.Image = Nothing
        Me.panelOptions.FooterImage = HeaderImage3
        Me.panelOptions.FooterText = ""
        Me.panelOptions.ForeColor = System.Drawing.Color.Black
        HeaderImage4.ClipArt = PureComponents.NicePanel.ImageClipArt.Settings32x32
        HeaderImage4.Image = Nothing
        Me.panelOptions.HeaderImage = HeaderImage4
        Me.panelOptions.HeaderText = "Edit Transaction"
        Me.panelOptions.HeaderVisible = False
        Me.panelOptions.IsExpanded = True
        Me.panelOptions.Location = New System.Drawing.Point(5, 235)
        Me.panelOptions.Name = "panelOptions"
        Me.panelOptions.OriginalFooterVisible = True
        Me.panelOptions.OriginalHeight = 0
        Me.panelOptions.Resizable = False
        Me.panelOptions.ShowChildFocus = False
        Me.panelOptions.Size = New System.Drawing.Size(476, 164)
        ContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
        ContainerStyle1.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle1.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle1.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
        ContainerStyle1.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
        ContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
        ContainerStyle1.FillStyle = CType(4, PureComponents.NicePanel.FillStyle)
        ContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
        ContainerStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle1.ForeColor = System.Drawing.Color.Black
        ContainerStyle1.Shape = CType(1, PureComponents.NicePanel.Shape)
        PanelStyle1.ContainerStyle = ContainerStyle1
        PanelHeaderStyle1.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle1.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle1.FillStyle = PureComponents.NicePanel.FillStyle.Gradient
        PanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle1.Size = PureComponents.NicePanel.PanelHeaderSize.Small
        PanelStyle1.FooterStyle = PanelHeaderStyle1
        PanelHeaderStyle2.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle2.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        PanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Medium
        PanelStyle1.HeaderStyle = PanelHeaderStyle2
        Me.panelOptions.Style = PanelStyle1
        Me.panelOptions.TabIndex = 6
        '
        'txtAmountView
        '
        Me.txtAmountView.AutoSize = False
        Me.txtAmountView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmountView.Location = New System.Drawing.Point(252, 8)
        Me.txtAmountView.Name = "txtAmountView"
        Me.txtAmountView.ReadOnly = True
        Me.txtAmountView.Size = New System.Drawing.Size(80, 20)
        Me.txtAmountView.TabIndex = 45
        Me.txtAmountView.Text = ""
        '
        'btnTransInfoProgrammer
        '
        Me.btnTransInfoProgrammer.BackColor = System.Drawing.Color.Blue
        Me.btnTransInfoProgrammer.Location = New System.Drawing.Point(184, 120)
        Me.btnTransInfoProgrammer.Name = "btnTransInfoProgrammer"
        Me.btnTransInfoProgrammer.Size = New System.Drawing.Size(60, 16)
        Me.btnTransInfoProgrammer.TabIndex = 44
        Me.btnTransInfoProgrammer.Text = "Info"
        '
        'panelList
        '
        Me.panelList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelList.BackColor = System.Drawing.Color.Transparent
        Me.panelList.CollapseButton = False
        ContainerImage2.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage2.Image = Nothing
        ContainerImage2.Size = PureComponents.NicePanel.ContainerImageSize.Custom
        ContainerImage2.Transparency = 50
        Me.panelList.ContainerImage = ContainerImage2
        Me.panelList.ContextMenuButton = False
        Me.panelList.Controls.Add(Me.comAccounts)
        Me.panelList.Controls.Add(Me.btnView)
        Me.panelList.Controls.Add(Me.btnNew)
        Me.panelList.Controls.Add(Me.DataGrid1)
        HeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage1.Image = Nothing
        Me.panelList.FooterImage = HeaderImage1
        Me.panelList.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.panelList.FooterVisible = False
        Me.panelList.ForeColor = System.Drawing.Color.Black
        HeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.Settings32x32
        HeaderImage2.Image = Nothing
        Me.panelList.HeaderImage = HeaderImage2
        Me.panelList.HeaderText = "Transaction List"
        Me.panelList.IsExpanded = True
        Me.panelList.Location = New System.Drawing.Point(5, 8)
        Me.panelList.Name = "panelList"
        Me.panelList.OriginalFooterVisible = False
        Me.panelList.OriginalHeight = 0
        Me.panelList.Resizable = False
        Me.panelList.Size = New System.Drawing.Size(471, 216)
        ContainerStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
        ContainerStyle2.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle2.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle2.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
        ContainerStyle2.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
        ContainerStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
        ContainerStyle2.FillStyle = CType(4, PureComponents.NicePanel.FillStyle)
        ContainerStyle2.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle2.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle2.ForeColor = System.Drawing.Color.Black
        ContainerStyle2.Shape = CType(1, PureComponents.NicePanel.Shape)
        PanelStyle2.ContainerStyle = ContainerStyle2
        PanelHeaderStyle3.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle3.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle3.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle3.FillStyle = PureComponents.NicePanel.FillStyle.Gradient
        PanelHeaderStyle3.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle3.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle3.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle3.Size = PureComponents.NicePanel.PanelHeaderSize.Small
        PanelStyle2.FooterStyle = PanelHeaderStyle3
        PanelHeaderStyle4.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle4.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle4.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle4.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        PanelHeaderStyle4.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle4.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle4.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle4.Size = PureComponents.NicePanel.PanelHeaderSize.Medium
        PanelStyle2.HeaderStyle = PanelHeaderStyle4
        Me.panelList.Style = PanelStyle2
        Me.panelList.TabIndex = 7
        '
        'frmTrans
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(486, 404)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelList)
        Me.Controls.Add(Me.panelOptions)
        Me.DockPadding.All = 5
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(488, 260)
        Me.Name = "frmTrans"
        Me.ShowInTaskbar = False
        Me.Text = "Transactions"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelOptions.ResumeLayout(False)
        Me.panelList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
