Option Strict Off
Option Explicit On
Partial Class frmInput1
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents btnAddNew As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
	Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
	Friend WithEvents txtAddress3 As System.Windows.Forms.TextBox
	Friend WithEvents txtAddress4 As System.Windows.Forms.TextBox
	Friend WithEvents txtPostCode As TextBox
	Friend WithEvents txtWebsite As TextBox
	Friend WithEvents txtEmail As TextBox
	Friend WithEvents ContactNumbers3 As ContactNumbers
	Friend WithEvents txtNewName As System.Windows.Forms.TextBox
	Friend WithEvents lstEntries As System.Windows.Forms.ListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim ContainerImage4 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
		Dim HeaderImage3 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim HeaderImage4 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim PanelStyle4 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
		Dim ContainerStyle4 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
		Dim PanelHeaderStyle7 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim PanelHeaderStyle8 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim ResourceManager1 As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInput1))
		Dim ContainerImage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
		Dim HeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim HeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim PanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
		Dim ContainerStyle1 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
		Dim PanelHeaderStyle1 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim PanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim ContainerImage2 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
		Dim HeaderImage5 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim HeaderImage6 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim PanelStyle2 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
		Dim ContainerStyle2 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
		Dim PanelHeaderStyle3 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim PanelHeaderStyle4 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim ContainerImage3 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
		Dim HeaderImage7 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim HeaderImage8 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim PanelStyle3 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
		Dim ContainerStyle3 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
		Dim PanelHeaderStyle5 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Dim PanelHeaderStyle6 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
		Me.txtNewName = New System.Windows.Forms.TextBox
		Me.lstEntries = New System.Windows.Forms.ListBox
		Me.btnDelete = New System.Windows.Forms.Button
		Me.btnAddNew = New System.Windows.Forms.Button
		Me.btnSaveChangesType1 = New System.Windows.Forms.Button
		Me.txtNameType1 = New System.Windows.Forms.TextBox
		Me.txtAddress1 = New System.Windows.Forms.TextBox
		Me.txtAddress2 = New System.Windows.Forms.TextBox
		Me.txtAddress3 = New System.Windows.Forms.TextBox
		Me.txtAddress4 = New System.Windows.Forms.TextBox
		Me.txtPostCode = New System.Windows.Forms.TextBox
		Me.txtWebsite = New System.Windows.Forms.TextBox
		Me.txtEmail = New System.Windows.Forms.TextBox
		Me.txtCommentsType1 = New System.Windows.Forms.TextBox
		Me.NicePanelType1 = New PureComponents.NicePanel.NicePanel
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.picEmail = New System.Windows.Forms.PictureBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.picWebsite = New System.Windows.Forms.PictureBox
		Me.chkQuickCategory = New System.Windows.Forms.CheckBox
		Me.ContactNumbers3 = New ContactNumbers
		Me.NicePanelEntries = New PureComponents.NicePanel.NicePanel
		Me.NicePanelEditAccount = New PureComponents.NicePanel.NicePanel
		Me.txtNameAccount = New System.Windows.Forms.TextBox
		Me.txtAbbreviationAccount = New System.Windows.Forms.TextBox
		Me.txtOpenBalance = New System.Windows.Forms.TextBox
		Me.txtMinBalance = New System.Windows.Forms.TextBox
		Me.comBank = New System.Windows.Forms.ComboBox
		Me.comCurrency = New System.Windows.Forms.ComboBox
		Me.txtAccountNum = New System.Windows.Forms.TextBox
		Me.txtSortCode = New System.Windows.Forms.TextBox
		Me.txtCommentsAccount = New System.Windows.Forms.TextBox
		Me.chkAccountStatus = New System.Windows.Forms.CheckBox
		Me.btnSaveChangesAccount = New System.Windows.Forms.Button
		Me.NicePanelCatGroup = New PureComponents.NicePanel.NicePanel
		Me.txtNameCatGroup = New System.Windows.Forms.TextBox
		Me.txtAbbreviationCatGroup = New System.Windows.Forms.TextBox
		Me.lstCategories = New System.Windows.Forms.CheckedListBox
		Me.btnSaveChangesCatGroup = New System.Windows.Forms.Button
		Me.NicePanelType1.SuspendLayout()
		Me.NicePanelEntries.SuspendLayout()
		Me.NicePanelEditAccount.SuspendLayout()
		Me.NicePanelCatGroup.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtNewName
		'
		Me.txtNewName.Location = New System.Drawing.Point(16, 36)
		Me.txtNewName.Name = "txtNewName"
		Me.txtNewName.Size = New System.Drawing.Size(148, 20)
		Me.txtNewName.TabIndex = 4
		Me.txtNewName.Text = ""
		'
		'lstEntries
		'
		Me.lstEntries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstEntries.ItemHeight = 14
		Me.lstEntries.Location = New System.Drawing.Point(16, 72)
		Me.lstEntries.Name = "lstEntries"
		Me.lstEntries.Size = New System.Drawing.Size(196, 368)
		Me.lstEntries.TabIndex = 3
		'
		'btnDelete
		'
		Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnDelete.Enabled = False
		Me.btnDelete.Location = New System.Drawing.Point(20, 472)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(192, 24)
		Me.btnDelete.TabIndex = 2
		Me.btnDelete.Text = "Delete Selected"
		'
		'btnAddNew
		'
		Me.btnAddNew.Enabled = False
		Me.btnAddNew.Location = New System.Drawing.Point(172, 36)
		Me.btnAddNew.Name = "btnAddNew"
		Me.btnAddNew.Size = New System.Drawing.Size(40, 24)
		Me.btnAddNew.TabIndex = 1
		Me.btnAddNew.Text = "Add"
		'
		'btnSaveChangesType1
		'
		Me.btnSaveChangesType1.Enabled = False
		Me.btnSaveChangesType1.Location = New System.Drawing.Point(190, 464)
		Me.btnSaveChangesType1.Name = "btnSaveChangesType1"
		Me.btnSaveChangesType1.Size = New System.Drawing.Size(116, 24)
		Me.btnSaveChangesType1.TabIndex = 17
		Me.btnSaveChangesType1.Tag = "|||"
		Me.btnSaveChangesType1.Text = "Save Changes"
		'
		'txtNameType1
		'
		Me.txtNameType1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNameType1.Location = New System.Drawing.Point(88, 44)
		Me.txtNameType1.Name = "txtNameType1"
		Me.txtNameType1.Size = New System.Drawing.Size(204, 20)
		Me.txtNameType1.TabIndex = 0
		Me.txtNameType1.Tag = "BankName|||Name of bank"
		Me.txtNameType1.Text = "txtName"
		'
		'txtAddress1
		'
		Me.txtAddress1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAddress1.Location = New System.Drawing.Point(88, 76)
		Me.txtAddress1.MaxLength = 200
		Me.txtAddress1.Name = "txtAddress1"
		Me.txtAddress1.Size = New System.Drawing.Size(204, 20)
		Me.txtAddress1.TabIndex = 1
		Me.txtAddress1.Tag = "BankAddress1|||Optional: Address"
		Me.txtAddress1.Text = "txtAddress1"
		'
		'txtAddress2
		'
		Me.txtAddress2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAddress2.Location = New System.Drawing.Point(88, 100)
		Me.txtAddress2.MaxLength = 200
		Me.txtAddress2.Name = "txtAddress2"
		Me.txtAddress2.Size = New System.Drawing.Size(204, 20)
		Me.txtAddress2.TabIndex = 2
		Me.txtAddress2.Tag = "BankAddress2|||Optional: Address"
		Me.txtAddress2.Text = "txtAddress2"
		'
		'txtAddress3
		'
		Me.txtAddress3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAddress3.Location = New System.Drawing.Point(88, 120)
		Me.txtAddress3.MaxLength = 200
		Me.txtAddress3.Name = "txtAddress3"
		Me.txtAddress3.Size = New System.Drawing.Size(204, 20)
		Me.txtAddress3.TabIndex = 3
		Me.txtAddress3.Tag = "BankAddress3|||Optional: Address"
		Me.txtAddress3.Text = "txtAddress3"
		'
		'txtAddress4
		'
		Me.txtAddress4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAddress4.Location = New System.Drawing.Point(88, 144)
		Me.txtAddress4.MaxLength = 200
		Me.txtAddress4.Name = "txtAddress4"
		Me.txtAddress4.Size = New System.Drawing.Size(204, 20)
		Me.txtAddress4.TabIndex = 4
		Me.txtAddress4.Tag = "BankAddress4|||Optional: Address"
		Me.txtAddress4.Text = "txtAddress4"
		'
		'txtPostCode
		'
		Me.txtPostCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPostCode.Location = New System.Drawing.Point(296, 144)
		Me.txtPostCode.MaxLength = 200
		Me.txtPostCode.Name = "txtPostCode"
		Me.txtPostCode.Size = New System.Drawing.Size(96, 20)
		Me.txtPostCode.TabIndex = 5
		Me.txtPostCode.Tag = "BankPostCode|||Optional: Post Code"
		Me.txtPostCode.Text = "txtPostCode"
		'
		'txtWebsite
		'
		Me.txtWebsite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtWebsite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWebsite.Location = New System.Drawing.Point(88, 176)
		Me.txtWebsite.MaxLength = 200
		Me.txtWebsite.Name = "txtWebsite"
		Me.txtWebsite.Size = New System.Drawing.Size(408, 20)
		Me.txtWebsite.TabIndex = 6
		Me.txtWebsite.Tag = "BankWebsite|||Optional: Website Address"
		Me.txtWebsite.Text = "txtWebsite"
		'
		'txtEmail
		'
		Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtEmail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEmail.Location = New System.Drawing.Point(88, 204)
		Me.txtEmail.MaxLength = 200
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.Size = New System.Drawing.Size(408, 20)
		Me.txtEmail.TabIndex = 7
		Me.txtEmail.Tag = "BankEmail|||Optional: Email"
		Me.txtEmail.Text = "txtEmail"
		'
		'txtCommentsType1
		'
		Me.txtCommentsType1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtCommentsType1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCommentsType1.Location = New System.Drawing.Point(88, 232)
		Me.txtCommentsType1.Name = "txtCommentsType1"
		Me.txtCommentsType1.Size = New System.Drawing.Size(408, 20)
		Me.txtCommentsType1.TabIndex = 8
		Me.txtCommentsType1.Tag = "BankComments|||Optional: Comments"
		Me.txtCommentsType1.Text = "txtComments"
		'
		'NicePanelType1
		'
		Me.NicePanelType1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.NicePanelType1.BackColor = System.Drawing.Color.Transparent
		Me.NicePanelType1.CollapseButton = False
		ContainerImage4.Alignment = System.Drawing.ContentAlignment.BottomRight
		ContainerImage4.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		ContainerImage4.Image = Nothing
		ContainerImage4.Size = PureComponents.NicePanel.ContainerImageSize.Default
		ContainerImage4.Transparency = 50
		Me.NicePanelType1.ContainerImage = ContainerImage4
		Me.NicePanelType1.ContextMenuButton = False
		Me.NicePanelType1.Controls.Add(Me.Label4)
		Me.NicePanelType1.Controls.Add(Me.Label3)
		Me.NicePanelType1.Controls.Add(Me.picEmail)
		Me.NicePanelType1.Controls.Add(Me.Label2)
		Me.NicePanelType1.Controls.Add(Me.Label1)
		Me.NicePanelType1.Controls.Add(Me.picWebsite)
		Me.NicePanelType1.Controls.Add(Me.chkQuickCategory)
		Me.NicePanelType1.Controls.Add(Me.txtNameType1)
		Me.NicePanelType1.Controls.Add(Me.txtAddress1)
		Me.NicePanelType1.Controls.Add(Me.txtAddress2)
		Me.NicePanelType1.Controls.Add(Me.txtAddress3)
		Me.NicePanelType1.Controls.Add(Me.txtAddress4)
		Me.NicePanelType1.Controls.Add(Me.txtPostCode)
		Me.NicePanelType1.Controls.Add(Me.txtWebsite)
		Me.NicePanelType1.Controls.Add(Me.txtEmail)
		Me.NicePanelType1.Controls.Add(Me.txtCommentsType1)
		Me.NicePanelType1.Controls.Add(Me.btnSaveChangesType1)
		Me.NicePanelType1.Controls.Add(Me.ContactNumbers3)
		Me.NicePanelType1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		HeaderImage3.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		HeaderImage3.Image = Nothing
		Me.NicePanelType1.FooterImage = HeaderImage3
		Me.NicePanelType1.FooterText = ""
		Me.NicePanelType1.ForeColor = System.Drawing.Color.Black
		HeaderImage4.ClipArt = PureComponents.NicePanel.ImageClipArt.Systeminformation
		HeaderImage4.Image = Nothing
		Me.NicePanelType1.HeaderImage = HeaderImage4
		Me.NicePanelType1.HeaderText = "Edit Bank"
		Me.NicePanelType1.IsExpanded = True
		Me.NicePanelType1.Location = New System.Drawing.Point(200, 500)
		Me.NicePanelType1.Name = "NicePanelType1"
		Me.NicePanelType1.OriginalFooterVisible = True
		Me.NicePanelType1.OriginalHeight = 0
		Me.NicePanelType1.Resizable = False
		Me.NicePanelType1.Size = New System.Drawing.Size(508, 516)
		ContainerStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
		ContainerStyle4.BaseColor = System.Drawing.Color.Transparent
		ContainerStyle4.BorderColor = System.Drawing.Color.DarkGreen
		ContainerStyle4.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
		ContainerStyle4.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
		ContainerStyle4.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
		ContainerStyle4.FillStyle = CType(3, PureComponents.NicePanel.FillStyle)
		ContainerStyle4.FlashItemBackColor = System.Drawing.Color.Red
		ContainerStyle4.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		ContainerStyle4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		ContainerStyle4.ForeColor = System.Drawing.Color.Black
		ContainerStyle4.Shape = CType(1, PureComponents.NicePanel.Shape)
		PanelStyle4.ContainerStyle = ContainerStyle4
		PanelHeaderStyle7.BackColor = System.Drawing.Color.ForestGreen
		PanelHeaderStyle7.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
		PanelHeaderStyle7.FadeColor = System.Drawing.Color.LightGreen
		PanelHeaderStyle7.FillStyle = PureComponents.NicePanel.FillStyle.VerticalHgrad
		PanelHeaderStyle7.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle7.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle7.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		PanelHeaderStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle7.Size = PureComponents.NicePanel.PanelHeaderSize.Default
		PanelStyle4.FooterStyle = PanelHeaderStyle7
		PanelHeaderStyle8.BackColor = System.Drawing.Color.DarkSeaGreen
		PanelHeaderStyle8.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle8.FadeColor = System.Drawing.Color.DarkGreen
		PanelHeaderStyle8.FillStyle = PureComponents.NicePanel.FillStyle.Horizontalgrad
		PanelHeaderStyle8.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle8.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle8.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
		PanelHeaderStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelHeaderStyle8.Size = PureComponents.NicePanel.PanelHeaderSize.Large
		PanelStyle4.HeaderStyle = PanelHeaderStyle8
		Me.NicePanelType1.Style = PanelStyle4
		Me.NicePanelType1.TabIndex = 32
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(16, 80)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(48, 16)
		Me.Label4.TabIndex = 42
		Me.Label4.Text = "Address"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(16, 48)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(48, 16)
		Me.Label3.TabIndex = 41
		Me.Label3.Text = "Name"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'picEmail
		'
		Me.picEmail.Cursor = System.Windows.Forms.Cursors.Hand
		Me.picEmail.Image = CType(ResourceManager1.GetObject("picEmail.Image"), System.Drawing.Image)
		Me.picEmail.Location = New System.Drawing.Point(64, 208)
		Me.picEmail.Name = "picEmail"
		Me.picEmail.Size = New System.Drawing.Size(24, 16)
		Me.picEmail.TabIndex = 40
		Me.picEmail.TabStop = False
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(16, 208)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(48, 16)
		Me.Label2.TabIndex = 39
		Me.Label2.Text = "Email"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(16, 176)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(48, 16)
		Me.Label1.TabIndex = 38
		Me.Label1.Text = "Website"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'picWebsite
		'
		Me.picWebsite.Cursor = System.Windows.Forms.Cursors.Hand
		Me.picWebsite.Image = CType(ResourceManager1.GetObject("picWebsite.Image"), System.Drawing.Image)
		Me.picWebsite.Location = New System.Drawing.Point(64, 176)
		Me.picWebsite.Name = "picWebsite"
		Me.picWebsite.Size = New System.Drawing.Size(24, 24)
		Me.picWebsite.TabIndex = 37
		Me.picWebsite.TabStop = False
		'
		'chkQuickCategory
		'
		Me.chkQuickCategory.Location = New System.Drawing.Point(24, 400)
		Me.chkQuickCategory.Name = "chkQuickCategory"
		Me.chkQuickCategory.Size = New System.Drawing.Size(344, 48)
		Me.chkQuickCategory.TabIndex = 36
		Me.chkQuickCategory.Tag = "|||"
		Me.chkQuickCategory.Text = "Quick Category? If selected, this category will be used when entering a transacti" & _
		"on and a quick note is clicked. {Note: only one quick category can be set, all o" & _
		"thers will be deselected}"
		Me.chkQuickCategory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ContactNumbers3
		'
		Me.ContactNumbers3.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
		Me.ContactNumbers3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ContactNumbers3.Location = New System.Drawing.Point(20, 264)
		Me.ContactNumbers3.Name = "ContactNumbers3"
		Me.ContactNumbers3.Size = New System.Drawing.Size(492, 128)
		Me.ContactNumbers3.TabIndex = 35
		'
		'NicePanelEntries
		'
		Me.NicePanelEntries.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.NicePanelEntries.BackColor = System.Drawing.Color.Transparent
		Me.NicePanelEntries.CollapseButton = False
		ContainerImage1.Alignment = System.Drawing.ContentAlignment.BottomRight
		ContainerImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		ContainerImage1.Image = Nothing
		ContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Default
		ContainerImage1.Transparency = 50
		Me.NicePanelEntries.ContainerImage = ContainerImage1
		Me.NicePanelEntries.ContextMenuButton = False
		Me.NicePanelEntries.Controls.Add(Me.txtNewName)
		Me.NicePanelEntries.Controls.Add(Me.btnAddNew)
		Me.NicePanelEntries.Controls.Add(Me.lstEntries)
		Me.NicePanelEntries.Controls.Add(Me.btnDelete)
		HeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		HeaderImage1.Image = Nothing
		Me.NicePanelEntries.FooterImage = HeaderImage1
		Me.NicePanelEntries.FooterText = ""
		Me.NicePanelEntries.FooterVisible = False
		Me.NicePanelEntries.ForeColor = System.Drawing.Color.Black
		HeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.Systeminformation
		HeaderImage2.Image = Nothing
		Me.NicePanelEntries.HeaderImage = HeaderImage2
		Me.NicePanelEntries.HeaderText = "Bank List"
		Me.NicePanelEntries.IsExpanded = True
		Me.NicePanelEntries.Location = New System.Drawing.Point(12, 8)
		Me.NicePanelEntries.Name = "NicePanelEntries"
		Me.NicePanelEntries.OriginalFooterVisible = False
		Me.NicePanelEntries.OriginalHeight = 0
		Me.NicePanelEntries.Resizable = False
		Me.NicePanelEntries.Size = New System.Drawing.Size(228, 512)
		ContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
		ContainerStyle1.BaseColor = System.Drawing.Color.Transparent
		ContainerStyle1.BorderColor = System.Drawing.Color.DarkGreen
		ContainerStyle1.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
		ContainerStyle1.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
		ContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
		ContainerStyle1.FillStyle = CType(4, PureComponents.NicePanel.FillStyle)
		ContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
		ContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		ContainerStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		ContainerStyle1.ForeColor = System.Drawing.Color.Black
		ContainerStyle1.Shape = CType(1, PureComponents.NicePanel.Shape)
		PanelStyle1.ContainerStyle = ContainerStyle1
		PanelHeaderStyle1.BackColor = System.Drawing.Color.ForestGreen
		PanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
		PanelHeaderStyle1.FadeColor = System.Drawing.Color.LightGreen
		PanelHeaderStyle1.FillStyle = PureComponents.NicePanel.FillStyle.VerticalHgrad
		PanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		PanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle1.Size = PureComponents.NicePanel.PanelHeaderSize.Default
		PanelStyle1.FooterStyle = PanelHeaderStyle1
		PanelHeaderStyle2.BackColor = System.Drawing.Color.DarkSeaGreen
		PanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle2.FadeColor = System.Drawing.Color.DarkGreen
		PanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.Horizontalgrad
		PanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
		PanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Large
		PanelStyle1.HeaderStyle = PanelHeaderStyle2
		Me.NicePanelEntries.Style = PanelStyle1
		Me.NicePanelEntries.TabIndex = 36
		'
		'NicePanelEditAccount
		'
		Me.NicePanelEditAccount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.NicePanelEditAccount.BackColor = System.Drawing.Color.Transparent
		Me.NicePanelEditAccount.CollapseButton = False
		ContainerImage2.Alignment = System.Drawing.ContentAlignment.BottomRight
		ContainerImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.Adressbook
		ContainerImage2.Image = Nothing
		ContainerImage2.Size = PureComponents.NicePanel.ContainerImageSize.Default
		ContainerImage2.Transparency = 50
		Me.NicePanelEditAccount.ContainerImage = ContainerImage2
		Me.NicePanelEditAccount.ContextMenuButton = False
		Me.NicePanelEditAccount.Controls.Add(Me.txtNameAccount)
		Me.NicePanelEditAccount.Controls.Add(Me.txtAbbreviationAccount)
		Me.NicePanelEditAccount.Controls.Add(Me.txtOpenBalance)
		Me.NicePanelEditAccount.Controls.Add(Me.txtMinBalance)
		Me.NicePanelEditAccount.Controls.Add(Me.comBank)
		Me.NicePanelEditAccount.Controls.Add(Me.comCurrency)
		Me.NicePanelEditAccount.Controls.Add(Me.txtAccountNum)
		Me.NicePanelEditAccount.Controls.Add(Me.txtSortCode)
		Me.NicePanelEditAccount.Controls.Add(Me.txtCommentsAccount)
		Me.NicePanelEditAccount.Controls.Add(Me.chkAccountStatus)
		Me.NicePanelEditAccount.Controls.Add(Me.btnSaveChangesAccount)
		HeaderImage5.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		HeaderImage5.Image = Nothing
		Me.NicePanelEditAccount.FooterImage = HeaderImage5
		Me.NicePanelEditAccount.FooterText = ""
		Me.NicePanelEditAccount.ForeColor = System.Drawing.Color.Black
		HeaderImage6.ClipArt = PureComponents.NicePanel.ImageClipArt.Adressbook
		HeaderImage6.Image = Nothing
		Me.NicePanelEditAccount.HeaderImage = HeaderImage6
		Me.NicePanelEditAccount.HeaderText = "Edit Account"
		Me.NicePanelEditAccount.IsExpanded = True
		Me.NicePanelEditAccount.Location = New System.Drawing.Point(276, 4)
		Me.NicePanelEditAccount.Name = "NicePanelEditAccount"
		Me.NicePanelEditAccount.OriginalFooterVisible = True
		Me.NicePanelEditAccount.OriginalHeight = 0
		Me.NicePanelEditAccount.Resizable = False
		Me.NicePanelEditAccount.Size = New System.Drawing.Size(436, 392)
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
		PanelHeaderStyle3.FillStyle = PureComponents.NicePanel.FillStyle.VerticalHgrad
		PanelHeaderStyle3.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle3.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle3.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		PanelHeaderStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle3.Size = PureComponents.NicePanel.PanelHeaderSize.Default
		PanelStyle2.FooterStyle = PanelHeaderStyle3
		PanelHeaderStyle4.BackColor = System.Drawing.Color.DarkSeaGreen
		PanelHeaderStyle4.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle4.FadeColor = System.Drawing.Color.DarkGreen
		PanelHeaderStyle4.FillStyle = PureComponents.NicePanel.FillStyle.Horizontalgrad
		PanelHeaderStyle4.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle4.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle4.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
		PanelHeaderStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelHeaderStyle4.Size = PureComponents.NicePanel.PanelHeaderSize.Large
		PanelStyle2.HeaderStyle = PanelHeaderStyle4
		Me.NicePanelEditAccount.Style = PanelStyle2
		Me.NicePanelEditAccount.TabIndex = 1
		'
		'txtNameAccount
		'
		Me.txtNameAccount.Location = New System.Drawing.Point(104, 40)
		Me.txtNameAccount.Name = "txtNameAccount"
		Me.txtNameAccount.Size = New System.Drawing.Size(192, 20)
		Me.txtNameAccount.TabIndex = 0
		Me.txtNameAccount.Tag = "AccountName|Name||The account name"
		Me.txtNameAccount.Text = "txtAccountName"
		'
		'txtAbbreviationAccount
		'
		Me.txtAbbreviationAccount.Location = New System.Drawing.Point(104, 64)
		Me.txtAbbreviationAccount.Name = "txtAbbreviationAccount"
		Me.txtAbbreviationAccount.Size = New System.Drawing.Size(56, 20)
		Me.txtAbbreviationAccount.TabIndex = 1
		Me.txtAbbreviationAccount.Tag = "AccountAbbreviation|Abbreviation||Short version of the account name"
		Me.txtAbbreviationAccount.Text = "txtAccountAbbreviation"
		'
		'txtOpenBalance
		'
		Me.txtOpenBalance.Location = New System.Drawing.Point(104, 104)
		Me.txtOpenBalance.Name = "txtOpenBalance"
		Me.txtOpenBalance.Size = New System.Drawing.Size(88, 20)
		Me.txtOpenBalance.TabIndex = 2
		Me.txtOpenBalance.Tag = "AccountOpeningBalance|Opening Balance||The opening balance of the account"
		Me.txtOpenBalance.Text = "txtOpenBalance"
		'
		'txtMinBalance
		'
		Me.txtMinBalance.Location = New System.Drawing.Point(104, 128)
		Me.txtMinBalance.Name = "txtMinBalance"
		Me.txtMinBalance.Size = New System.Drawing.Size(88, 20)
		Me.txtMinBalance.TabIndex = 3
		Me.txtMinBalance.Tag = "AccountMinBalance|Minimum Balance||The minimum balance of the account"
		Me.txtMinBalance.Text = "txtMinBalance"
		'
		'comBank
		'
		Me.comBank.Location = New System.Drawing.Point(104, 168)
		Me.comBank.Name = "comBank"
		Me.comBank.Size = New System.Drawing.Size(152, 22)
		Me.comBank.TabIndex = 4
		Me.comBank.Tag = "AccountBank|Bank||Optional: Bank the account is held in"
		'
		'comCurrency
		'
		Me.comCurrency.Location = New System.Drawing.Point(104, 202)
		Me.comCurrency.Name = "comCurrency"
		Me.comCurrency.Size = New System.Drawing.Size(152, 22)
		Me.comCurrency.TabIndex = 5
		Me.comCurrency.Tag = "AccountCurrency|Currency||Optional: Currency of the account"
		'
		'txtAccountNum
		'
		Me.txtAccountNum.Location = New System.Drawing.Point(104, 236)
		Me.txtAccountNum.Name = "txtAccountNum"
		Me.txtAccountNum.Size = New System.Drawing.Size(128, 20)
		Me.txtAccountNum.TabIndex = 6
		Me.txtAccountNum.Tag = "AccountNumber|Account Number||Optional: The account number"
		Me.txtAccountNum.Text = "txtAccountNum"
		'
		'txtSortCode
		'
		Me.txtSortCode.Location = New System.Drawing.Point(104, 264)
		Me.txtSortCode.Name = "txtSortCode"
		Me.txtSortCode.Size = New System.Drawing.Size(128, 20)
		Me.txtSortCode.TabIndex = 7
		Me.txtSortCode.Tag = "AccountSortCode|Sort Code||Optional: The sort code of the account"
		Me.txtSortCode.Text = "txtSortCode"
		'
		'txtCommentsAccount
		'
		Me.txtCommentsAccount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtCommentsAccount.Location = New System.Drawing.Point(104, 300)
		Me.txtCommentsAccount.Name = "txtCommentsAccount"
		Me.txtCommentsAccount.Size = New System.Drawing.Size(316, 20)
		Me.txtCommentsAccount.TabIndex = 8
		Me.txtCommentsAccount.Tag = "AccountComments|Comments||Optional: Comments"
		Me.txtCommentsAccount.Text = "txtAccountComments"
		'
		'chkAccountStatus
		'
		Me.chkAccountStatus.Location = New System.Drawing.Point(112, 332)
		Me.chkAccountStatus.Name = "chkAccountStatus"
		Me.chkAccountStatus.Size = New System.Drawing.Size(112, 24)
		Me.chkAccountStatus.TabIndex = 9
		Me.chkAccountStatus.Tag = "AccountStatus|||Is the account still active?"
		Me.chkAccountStatus.Text = "Account Closed?"
		Me.chkAccountStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'btnSaveChangesAccount
		'
		Me.btnSaveChangesAccount.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.btnSaveChangesAccount.Enabled = False
		Me.btnSaveChangesAccount.Location = New System.Drawing.Point(158, 368)
		Me.btnSaveChangesAccount.Name = "btnSaveChangesAccount"
		Me.btnSaveChangesAccount.Size = New System.Drawing.Size(120, 24)
		Me.btnSaveChangesAccount.TabIndex = 10
		Me.btnSaveChangesAccount.Text = "Save Changes"
		'
		'NicePanelCatGroup
		'
		Me.NicePanelCatGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.NicePanelCatGroup.BackColor = System.Drawing.Color.Transparent
		Me.NicePanelCatGroup.CollapseButton = False
		ContainerImage3.Alignment = System.Drawing.ContentAlignment.BottomRight
		ContainerImage3.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		ContainerImage3.Image = Nothing
		ContainerImage3.Size = PureComponents.NicePanel.ContainerImageSize.Default
		ContainerImage3.Transparency = 50
		Me.NicePanelCatGroup.ContainerImage = ContainerImage3
		Me.NicePanelCatGroup.ContextMenuButton = False
		Me.NicePanelCatGroup.Controls.Add(Me.txtNameCatGroup)
		Me.NicePanelCatGroup.Controls.Add(Me.txtAbbreviationCatGroup)
		Me.NicePanelCatGroup.Controls.Add(Me.lstCategories)
		Me.NicePanelCatGroup.Controls.Add(Me.btnSaveChangesCatGroup)
		HeaderImage7.ClipArt = PureComponents.NicePanel.ImageClipArt.None
		HeaderImage7.Image = Nothing
		Me.NicePanelCatGroup.FooterImage = HeaderImage7
		Me.NicePanelCatGroup.FooterText = ""
		Me.NicePanelCatGroup.ForeColor = System.Drawing.Color.Black
		HeaderImage8.ClipArt = PureComponents.NicePanel.ImageClipArt.Systeminformation
		HeaderImage8.Image = Nothing
		Me.NicePanelCatGroup.HeaderImage = HeaderImage8
		Me.NicePanelCatGroup.HeaderText = "Edit Category group"
		Me.NicePanelCatGroup.IsExpanded = True
		Me.NicePanelCatGroup.Location = New System.Drawing.Point(740, 356)
		Me.NicePanelCatGroup.Name = "NicePanelCatGroup"
		Me.NicePanelCatGroup.OriginalFooterVisible = True
		Me.NicePanelCatGroup.OriginalHeight = 0
		Me.NicePanelCatGroup.Resizable = False
		Me.NicePanelCatGroup.Size = New System.Drawing.Size(396, 376)
		ContainerStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
		ContainerStyle3.BaseColor = System.Drawing.Color.Transparent
		ContainerStyle3.BorderColor = System.Drawing.Color.DarkGreen
		ContainerStyle3.BorderStyle = CType(2, PureComponents.NicePanel.BorderStyle)
		ContainerStyle3.CaptionAlign = CType(0, PureComponents.NicePanel.CaptionAlign)
		ContainerStyle3.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
		ContainerStyle3.FillStyle = CType(4, PureComponents.NicePanel.FillStyle)
		ContainerStyle3.FlashItemBackColor = System.Drawing.Color.Red
		ContainerStyle3.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		ContainerStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		ContainerStyle3.ForeColor = System.Drawing.Color.Black
		ContainerStyle3.Shape = CType(1, PureComponents.NicePanel.Shape)
		PanelStyle3.ContainerStyle = ContainerStyle3
		PanelHeaderStyle5.BackColor = System.Drawing.Color.ForestGreen
		PanelHeaderStyle5.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
		PanelHeaderStyle5.FadeColor = System.Drawing.Color.LightGreen
		PanelHeaderStyle5.FillStyle = PureComponents.NicePanel.FillStyle.VerticalHgrad
		PanelHeaderStyle5.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle5.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle5.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		PanelHeaderStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle5.Size = PureComponents.NicePanel.PanelHeaderSize.Default
		PanelStyle3.FooterStyle = PanelHeaderStyle5
		PanelHeaderStyle6.BackColor = System.Drawing.Color.DarkSeaGreen
		PanelHeaderStyle6.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
		PanelHeaderStyle6.FadeColor = System.Drawing.Color.DarkGreen
		PanelHeaderStyle6.FillStyle = PureComponents.NicePanel.FillStyle.Horizontalgrad
		PanelHeaderStyle6.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
		PanelHeaderStyle6.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
		PanelHeaderStyle6.FlashForeColor = System.Drawing.Color.White
		PanelHeaderStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
		PanelHeaderStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelHeaderStyle6.Size = PureComponents.NicePanel.PanelHeaderSize.Large
		PanelStyle3.HeaderStyle = PanelHeaderStyle6
		Me.NicePanelCatGroup.Style = PanelStyle3
		Me.NicePanelCatGroup.TabIndex = 38
		'
		'txtNameCatGroup
		'
		Me.txtNameCatGroup.Location = New System.Drawing.Point(84, 44)
		Me.txtNameCatGroup.Name = "txtNameCatGroup"
		Me.txtNameCatGroup.Size = New System.Drawing.Size(192, 20)
		Me.txtNameCatGroup.TabIndex = 0
		Me.txtNameCatGroup.Tag = "CatGroupName|Group Name||Name of Category Group"
		Me.txtNameCatGroup.Text = "txtName"
		'
		'txtAbbreviationCatGroup
		'
		Me.txtAbbreviationCatGroup.Location = New System.Drawing.Point(84, 76)
		Me.txtAbbreviationCatGroup.Name = "txtAbbreviationCatGroup"
		Me.txtAbbreviationCatGroup.Size = New System.Drawing.Size(56, 20)
		Me.txtAbbreviationCatGroup.TabIndex = 1
		Me.txtAbbreviationCatGroup.Tag = "CatGroupAbb|Abbreviation||Optional: Abbreviation"
		Me.txtAbbreviationCatGroup.Text = "txtAbbreviation"
		'
		'lstCategories
		'
		Me.lstCategories.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstCategories.CheckOnClick = True
		Me.lstCategories.Location = New System.Drawing.Point(16, 104)
		Me.lstCategories.Name = "lstCategories"
		Me.lstCategories.Size = New System.Drawing.Size(368, 199)
		Me.lstCategories.TabIndex = 2
		Me.lstCategories.Tag = "|||"
		'
		'btnSaveChangesCatGroup
		'
		Me.btnSaveChangesCatGroup.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.btnSaveChangesCatGroup.Enabled = False
		Me.btnSaveChangesCatGroup.Location = New System.Drawing.Point(140, 320)
		Me.btnSaveChangesCatGroup.Name = "btnSaveChangesCatGroup"
		Me.btnSaveChangesCatGroup.Size = New System.Drawing.Size(116, 24)
		Me.btnSaveChangesCatGroup.TabIndex = 17
		Me.btnSaveChangesCatGroup.Tag = "|||"
		Me.btnSaveChangesCatGroup.Text = "Save Changes"
		'
		'frmInput1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.Lavender
		Me.ClientSize = New System.Drawing.Size(780, 530)
		Me.ControlBox = False
		Me.Controls.Add(Me.NicePanelCatGroup)
		Me.Controls.Add(Me.NicePanelEditAccount)
		Me.Controls.Add(Me.NicePanelEntries)
		Me.Controls.Add(Me.NicePanelType1)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInput1"
		Me.Opacity = 0.5
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.Text = "Imput1"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.NicePanelType1.ResumeLayout(False)
		Me.NicePanelEntries.ResumeLayout(False)
		Me.NicePanelEditAccount.ResumeLayout(False)
		Me.NicePanelCatGroup.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents NicePanelEditAccount As PureComponents.NicePanel.NicePanel
	Friend WithEvents chkAccountStatus As System.Windows.Forms.CheckBox
	Friend WithEvents NicePanelEntries As PureComponents.NicePanel.NicePanel
	Friend WithEvents txtNameType1 As System.Windows.Forms.TextBox
	Friend WithEvents txtCommentsType1 As System.Windows.Forms.TextBox
	Friend WithEvents txtSortCode As System.Windows.Forms.TextBox
	Friend WithEvents txtNameAccount As System.Windows.Forms.TextBox
	Friend WithEvents txtCommentsAccount As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviationAccount As System.Windows.Forms.TextBox
	Friend WithEvents txtAccountNum As System.Windows.Forms.TextBox
	Friend WithEvents btnSaveChangesType1 As System.Windows.Forms.Button
	Friend WithEvents btnSaveChangesAccount As System.Windows.Forms.Button
	Friend WithEvents comCurrency As System.Windows.Forms.ComboBox
	Friend WithEvents comBank As System.Windows.Forms.ComboBox
	Friend WithEvents txtMinBalance As System.Windows.Forms.TextBox
	Friend WithEvents txtOpenBalance As System.Windows.Forms.TextBox
	Friend WithEvents NicePanelCatGroup As PureComponents.NicePanel.NicePanel
	Friend WithEvents txtNameCatGroup As System.Windows.Forms.TextBox
	Friend WithEvents txtAbbreviationCatGroup As System.Windows.Forms.TextBox
	Friend WithEvents lstCategories As System.Windows.Forms.CheckedListBox
	Friend WithEvents btnSaveChangesCatGroup As System.Windows.Forms.Button
	Friend WithEvents chkQuickCategory As System.Windows.Forms.CheckBox
	Friend WithEvents NicePanelType1 As PureComponents.NicePanel.NicePanel
	Friend WithEvents picWebsite As System.Windows.Forms.PictureBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents picEmail As System.Windows.Forms.PictureBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
#End Region
End Class
