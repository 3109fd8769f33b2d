<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReports
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents NicePanel1 As PureComponents.NicePanel.NicePanel
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents lstList As System.Windows.Forms.CheckedListBox
    Friend WithEvents comList As System.Windows.Forms.ComboBox
    Friend WithEvents NicePanelPrinter As PureComponents.NicePanel.NicePanel
    Friend WithEvents NicePanelPieCharts As PureComponents.NicePanel.NicePanel
    Friend WithEvents MyZedPieChart1 As MyZedPieChart
    Friend WithEvents btnDrawGraph As System.Windows.Forms.Button
    Friend WithEvents radioDeposits As System.Windows.Forms.RadioButton
    Friend WithEvents radioWithdrawals As System.Windows.Forms.RadioButton
    Friend WithEvents btnUpdateReport As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents rtbOutput As TheMoneyProgram.RichTextBoxPrint
    Friend WithEvents NicePanelPrinterTitle As PureComponents.NicePanel.NicePanel
    Friend WithEvents NicePanelPieChartsTitle As PureComponents.NicePanel.NicePanel
    Friend WithEvents btnPrinter As System.Windows.Forms.Button
    Friend WithEvents btnNewDateRange As System.Windows.Forms.Button
    Friend WithEvents lblDateRange As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ContainerImage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim ContainerStyle1 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle4 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerImage4 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim HeaderImage3 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage4 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelStyle4 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle2 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle9 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle11 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim ContainerImage2 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim HeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelStyle2 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle3 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle6 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle7 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim ContainerImage3 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim HeaderImage5 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage6 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelStyle5 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle4 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle14 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle15 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim ContainerImage6 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim HeaderImage7 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage8 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelStyle3 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle6 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle12 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle13 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmReports))
        Me.NicePanel1 = New PureComponents.NicePanel.NicePanel
        Me.comList = New System.Windows.Forms.ComboBox
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.lstList = New System.Windows.Forms.CheckedListBox
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.NicePanelPrinter = New PureComponents.NicePanel.NicePanel
        Me.btnPrinter = New System.Windows.Forms.Button
        Me.rtbOutput = New TheMoneyProgram.RichTextBoxPrint
        Me.btnUpdateReport = New System.Windows.Forms.Button
        Me.NicePanelPieCharts = New PureComponents.NicePanel.NicePanel
        Me.radioWithdrawals = New System.Windows.Forms.RadioButton
        Me.radioDeposits = New System.Windows.Forms.RadioButton
        Me.btnDrawGraph = New System.Windows.Forms.Button
        Me.MyZedPieChart1 = New TheMoneyProgram.MyZedPieChart
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.NicePanelPrinterTitle = New PureComponents.NicePanel.NicePanel
        Me.NicePanelPieChartsTitle = New PureComponents.NicePanel.NicePanel
        Me.btnNewDateRange = New System.Windows.Forms.Button
        Me.lblDateRange = New System.Windows.Forms.Label
        Me.NicePanel1.SuspendLayout()
        Me.NicePanelPrinter.SuspendLayout()
        Me.NicePanelPieCharts.SuspendLayout()
        Me.SuspendLayout()
        '
        'NicePanel1
        '
        Me.NicePanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NicePanel1.BackColor = System.Drawing.Color.Transparent
        Me.NicePanel1.CollapseButton = False
        ContainerImage1.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage1.Image = Nothing
        ContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Inherit
        ContainerImage1.Transparency = 50
        Me.NicePanel1.ContainerImage = ContainerImage1
        Me.NicePanel1.ContextMenuButton = False
        Me.NicePanel1.Controls.Add(Me.comList)
        Me.NicePanel1.Controls.Add(Me.btnSelectNone)
        Me.NicePanel1.Controls.Add(Me.lstList)
        Me.NicePanel1.Controls.Add(Me.btnSelectAll)
        Dim HeaderImage9 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        HeaderImage9.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage9.Image = Nothing
        Me.NicePanel1.FooterImage = HeaderImage9
        Me.NicePanel1.FooterText = ""
        Me.NicePanel1.FooterVisible = False
        Me.NicePanel1.ForeColor = System.Drawing.Color.Black
        Dim HeaderImage10 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        HeaderImage10.ClipArt = PureComponents.NicePanel.ImageClipArt.Chart
        HeaderImage10.Image = Nothing
        Me.NicePanel1.HeaderImage = HeaderImage10
        Me.NicePanel1.HeaderText = "Edit Category group"
        Me.NicePanel1.HeaderVisible = False
        Me.NicePanel1.IsExpanded = True
        Me.NicePanel1.Location = New System.Drawing.Point(4, 4)
        Me.NicePanel1.Name = "NicePanel1"
        Me.NicePanel1.OriginalFooterVisible = False
        Me.NicePanel1.OriginalHeight = 0
        Me.NicePanel1.Resizable = False
        Me.NicePanel1.Size = New System.Drawing.Size(180, 528)
        ContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(36, Byte), Integer))
        ContainerStyle1.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle1.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle1.BorderStyle = PureComponents.NicePanel.BorderStyle.None
        ContainerStyle1.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Center
        ContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(141, Byte), Integer))
        ContainerStyle1.FillStyle = PureComponents.NicePanel.FillStyle.ForwardDiagonal
        ContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle1.ForeColor = System.Drawing.Color.Black
        ContainerStyle1.Shape = PureComponents.NicePanel.Shape.Rectangle
        PanelStyle1.ContainerStyle = ContainerStyle1
        PanelHeaderStyle4.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle4.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle4.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle4.FillStyle = PureComponents.NicePanel.FillStyle.HorizontalGradient
        PanelHeaderStyle4.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle4.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle4.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle4.Size = PureComponents.NicePanel.PanelHeaderSize.Footer
        PanelStyle1.FooterStyle = PanelHeaderStyle4
        PanelHeaderStyle2.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle2.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.ForwardDiagonal
        PanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Header
        PanelStyle1.HeaderStyle = PanelHeaderStyle2
        Me.NicePanel1.Style = PanelStyle1
        Me.NicePanel1.TabIndex = 20
        '
        'comList
        '
        Me.comList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comList.Items.AddRange(New Object() {"Categories", "Category Groups", "Accounts"})
        Me.comList.Location = New System.Drawing.Point(16, 8)
        Me.comList.Name = "comList"
        Me.comList.Size = New System.Drawing.Size(148, 22)
        Me.comList.TabIndex = 20
        Me.comList.Text = "comList"
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectNone.Location = New System.Drawing.Point(96, 496)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(68, 24)
        Me.btnSelectNone.TabIndex = 19
        Me.btnSelectNone.Tag = "|||"
        Me.btnSelectNone.Text = "None"
        '
        'lstList
        '
        Me.lstList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstList.CheckOnClick = True
        Me.lstList.Location = New System.Drawing.Point(16, 36)
        Me.lstList.Name = "lstList"
        Me.lstList.Size = New System.Drawing.Size(148, 424)
        Me.lstList.TabIndex = 18
        Me.lstList.Tag = "|||"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.Location = New System.Drawing.Point(16, 496)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(68, 24)
        Me.btnSelectAll.TabIndex = 17
        Me.btnSelectAll.Tag = "|||"
        Me.btnSelectAll.Text = "All"
        '
        'NicePanelPrinter
        '
        Me.NicePanelPrinter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NicePanelPrinter.BackColor = System.Drawing.Color.Transparent
        ContainerImage4.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage4.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage4.Image = Nothing
        ContainerImage4.Size = PureComponents.NicePanel.ContainerImageSize.Inherit
        ContainerImage4.Transparency = 50
        Me.NicePanelPrinter.ContainerImage = ContainerImage4
        Me.NicePanelPrinter.ContextMenuButton = False
        Me.NicePanelPrinter.Controls.Add(Me.btnPrinter)
        Me.NicePanelPrinter.Controls.Add(Me.rtbOutput)
        Me.NicePanelPrinter.Controls.Add(Me.btnUpdateReport)
        HeaderImage3.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage3.Image = Nothing
        Me.NicePanelPrinter.FooterImage = HeaderImage3
        Me.NicePanelPrinter.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanelPrinter.FooterVisible = False
        Me.NicePanelPrinter.ForeColor = System.Drawing.Color.Black
        HeaderImage4.ClipArt = PureComponents.NicePanel.ImageClipArt.Document
        HeaderImage4.Image = Nothing
        Me.NicePanelPrinter.HeaderImage = HeaderImage4
        Me.NicePanelPrinter.HeaderText = "Printer Reports"
        Me.NicePanelPrinter.HeaderVisible = False
        Me.NicePanelPrinter.IsExpanded = True
        Me.NicePanelPrinter.Location = New System.Drawing.Point(244, 64)
        Me.NicePanelPrinter.Name = "NicePanelPrinter"
        Me.NicePanelPrinter.OriginalFooterVisible = False
        Me.NicePanelPrinter.OriginalHeight = 24
        Me.NicePanelPrinter.Resizable = False
        Me.NicePanelPrinter.Size = New System.Drawing.Size(404, 180)
        ContainerStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
        ContainerStyle2.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle2.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle2.BorderStyle = PureComponents.NicePanel.BorderStyle.None
        ContainerStyle2.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Center
        ContainerStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
        ContainerStyle2.FillStyle = PureComponents.NicePanel.FillStyle.Gradient
        ContainerStyle2.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle2.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle2.ForeColor = System.Drawing.Color.Black
        ContainerStyle2.Shape = PureComponents.NicePanel.Shape.Rectangle
        PanelStyle4.ContainerStyle = ContainerStyle2
        PanelHeaderStyle9.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle9.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle9.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle9.FillStyle = PureComponents.NicePanel.FillStyle.HorizontalGradient
        PanelHeaderStyle9.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle9.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle9.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle9.Size = PureComponents.NicePanel.PanelHeaderSize.Footer
        PanelStyle4.FooterStyle = PanelHeaderStyle9
        PanelHeaderStyle11.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle11.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle11.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle11.FillStyle = PureComponents.NicePanel.FillStyle.ForwardDiagonal
        PanelHeaderStyle11.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle11.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle11.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle11.Size = PureComponents.NicePanel.PanelHeaderSize.Header
        PanelStyle4.HeaderStyle = PanelHeaderStyle11
        Me.NicePanelPrinter.Style = PanelStyle4
        Me.NicePanelPrinter.TabIndex = 1
        '
        'btnPrinter
        '
        Me.btnPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrinter.Image = CType(resources.GetObject("btnPrinter.Image"), System.Drawing.Image)
        Me.btnPrinter.Location = New System.Drawing.Point(360, 8)
        Me.btnPrinter.Name = "btnPrinter"
        Me.btnPrinter.Size = New System.Drawing.Size(32, 24)
        Me.btnPrinter.TabIndex = 5
        '
        'rtbOutput
        '
        Me.rtbOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbOutput.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbOutput.Location = New System.Drawing.Point(12, 36)
        Me.rtbOutput.Name = "rtbOutput"
        Me.rtbOutput.ReadOnly = True
        Me.rtbOutput.Size = New System.Drawing.Size(380, 136)
        Me.rtbOutput.TabIndex = 4
        Me.rtbOutput.Text = "RichTextBoxPrint1"
        '
        'btnUpdateReport
        '
        Me.btnUpdateReport.Location = New System.Drawing.Point(12, 8)
        Me.btnUpdateReport.Name = "btnUpdateReport"
        Me.btnUpdateReport.Size = New System.Drawing.Size(100, 20)
        Me.btnUpdateReport.TabIndex = 1
        Me.btnUpdateReport.Text = "Update Report"
        '
        'NicePanelPieCharts
        '
        Me.NicePanelPieCharts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NicePanelPieCharts.BackColor = System.Drawing.Color.Transparent
        ContainerImage6.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage6.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage6.Image = Nothing
        ContainerImage6.Size = PureComponents.NicePanel.ContainerImageSize.Inherit
        ContainerImage6.Transparency = 50
        Me.NicePanelPieCharts.ContainerImage = ContainerImage6
        Me.NicePanelPieCharts.ContextMenuButton = False
        Me.NicePanelPieCharts.Controls.Add(Me.radioWithdrawals)
        Me.NicePanelPieCharts.Controls.Add(Me.radioDeposits)
        Me.NicePanelPieCharts.Controls.Add(Me.btnDrawGraph)
        Me.NicePanelPieCharts.Controls.Add(Me.MyZedPieChart1)
        HeaderImage5.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage5.Image = Nothing
        Me.NicePanelPieCharts.FooterImage = HeaderImage5
        Me.NicePanelPieCharts.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanelPieCharts.FooterVisible = False
        Me.NicePanelPieCharts.ForeColor = System.Drawing.Color.Black
        HeaderImage6.ClipArt = PureComponents.NicePanel.ImageClipArt.Piechart
        HeaderImage6.Image = Nothing
        Me.NicePanelPieCharts.HeaderImage = HeaderImage6
        Me.NicePanelPieCharts.HeaderText = "Pie Charts"
        Me.NicePanelPieCharts.HeaderVisible = False
        Me.NicePanelPieCharts.IsExpanded = True
        Me.NicePanelPieCharts.Location = New System.Drawing.Point(240, 248)
        Me.NicePanelPieCharts.Name = "NicePanelPieCharts"
        Me.NicePanelPieCharts.OriginalFooterVisible = False
        Me.NicePanelPieCharts.OriginalHeight = 488
        Me.NicePanelPieCharts.Resizable = False
        Me.NicePanelPieCharts.Size = New System.Drawing.Size(412, 256)
        ContainerStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(221, Byte), Integer))
        ContainerStyle3.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle3.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle3.BorderStyle = PureComponents.NicePanel.BorderStyle.None
        ContainerStyle3.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Center
        ContainerStyle3.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
        ContainerStyle3.FillStyle = PureComponents.NicePanel.FillStyle.Gradient
        ContainerStyle3.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle3.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle3.ForeColor = System.Drawing.Color.Black
        ContainerStyle3.Shape = PureComponents.NicePanel.Shape.Rectangle
        PanelStyle2.ContainerStyle = ContainerStyle3
        PanelHeaderStyle6.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle6.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle6.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle6.FillStyle = PureComponents.NicePanel.FillStyle.HorizontalGradient
        PanelHeaderStyle6.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle6.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle6.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle6.Size = PureComponents.NicePanel.PanelHeaderSize.Footer
        PanelStyle2.FooterStyle = PanelHeaderStyle6
        PanelHeaderStyle7.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle7.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle7.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle7.FillStyle = PureComponents.NicePanel.FillStyle.ForwardDiagonal
        PanelHeaderStyle7.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle7.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle7.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle7.Size = PureComponents.NicePanel.PanelHeaderSize.Header
        PanelStyle2.HeaderStyle = PanelHeaderStyle7
        Me.NicePanelPieCharts.Style = PanelStyle2
        Me.NicePanelPieCharts.TabIndex = 0
        '
        'radioWithdrawals
        '
        Me.radioWithdrawals.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radioWithdrawals.Checked = True
        Me.radioWithdrawals.Location = New System.Drawing.Point(228, 12)
        Me.radioWithdrawals.Name = "radioWithdrawals"
        Me.radioWithdrawals.Size = New System.Drawing.Size(96, 20)
        Me.radioWithdrawals.TabIndex = 3
        Me.radioWithdrawals.TabStop = True
        Me.radioWithdrawals.Text = "Withdrawals"
        '
        'radioDeposits
        '
        Me.radioDeposits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radioDeposits.Location = New System.Drawing.Point(340, 12)
        Me.radioDeposits.Name = "radioDeposits"
        Me.radioDeposits.Size = New System.Drawing.Size(68, 20)
        Me.radioDeposits.TabIndex = 2
        Me.radioDeposits.Text = "Deposits"
        '
        'btnDrawGraph
        '
        Me.btnDrawGraph.Location = New System.Drawing.Point(12, 8)
        Me.btnDrawGraph.Name = "btnDrawGraph"
        Me.btnDrawGraph.Size = New System.Drawing.Size(88, 20)
        Me.btnDrawGraph.TabIndex = 1
        Me.btnDrawGraph.Text = "Draw Graph"
        '
        'MyZedPieChart1
        '
        Me.MyZedPieChart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyZedPieChart1.Location = New System.Drawing.Point(12, 36)
        Me.MyZedPieChart1.MyGraphTitle = "Title"
        Me.MyZedPieChart1.MyIsShowPointValues = False
        Me.MyZedPieChart1.Name = "MyZedPieChart1"
        Me.MyZedPieChart1.Size = New System.Drawing.Size(392, 212)
        Me.MyZedPieChart1.TabIndex = 0
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(559, 8)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDocument1
        '
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'NicePanelPrinterTitle
        '
        Me.NicePanelPrinterTitle.BackColor = System.Drawing.Color.Transparent
        Me.NicePanelPrinterTitle.CollapseButton = False
        ContainerImage2.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage2.Image = Nothing
        ContainerImage2.Size = PureComponents.NicePanel.ContainerImageSize.Inherit
        ContainerImage2.Transparency = 50
        Me.NicePanelPrinterTitle.ContainerImage = ContainerImage2
        Me.NicePanelPrinterTitle.ContextMenuButton = False
        HeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage1.Image = Nothing
        Me.NicePanelPrinterTitle.FooterImage = HeaderImage1
        Me.NicePanelPrinterTitle.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanelPrinterTitle.FooterVisible = False
        Me.NicePanelPrinterTitle.ForeColor = System.Drawing.Color.Black
        HeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.Document
        HeaderImage2.Image = Nothing
        Me.NicePanelPrinterTitle.HeaderImage = HeaderImage2
        Me.NicePanelPrinterTitle.HeaderText = "Printer Reports"
        Me.NicePanelPrinterTitle.IsExpanded = True
        Me.NicePanelPrinterTitle.Location = New System.Drawing.Point(328, 8)
        Me.NicePanelPrinterTitle.Name = "NicePanelPrinterTitle"
        Me.NicePanelPrinterTitle.OriginalFooterVisible = False
        Me.NicePanelPrinterTitle.OriginalHeight = 0
        Me.NicePanelPrinterTitle.Resizable = False
        Me.NicePanelPrinterTitle.Size = New System.Drawing.Size(132, 100)
        ContainerStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(11, Byte), Integer))
        ContainerStyle4.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle4.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle4.BorderStyle = PureComponents.NicePanel.BorderStyle.None
        ContainerStyle4.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Center
        ContainerStyle4.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
        ContainerStyle4.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        ContainerStyle4.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle4.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle4.ForeColor = System.Drawing.Color.Black
        ContainerStyle4.Shape = PureComponents.NicePanel.Shape.Rectangle
        PanelStyle5.ContainerStyle = ContainerStyle4
        PanelHeaderStyle14.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle14.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle14.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle14.FillStyle = PureComponents.NicePanel.FillStyle.HorizontalGradient
        PanelHeaderStyle14.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle14.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle14.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle14.Size = PureComponents.NicePanel.PanelHeaderSize.Footer
        PanelStyle5.FooterStyle = PanelHeaderStyle14
        PanelHeaderStyle15.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle15.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle15.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle15.FillStyle = PureComponents.NicePanel.FillStyle.ForwardDiagonal
        PanelHeaderStyle15.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle15.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle15.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle15.Size = PureComponents.NicePanel.PanelHeaderSize.Header
        PanelStyle5.HeaderStyle = PanelHeaderStyle15
        Me.NicePanelPrinterTitle.Style = PanelStyle5
        Me.NicePanelPrinterTitle.TabIndex = 21
        '
        'NicePanelPieChartsTitle
        '
        Me.NicePanelPieChartsTitle.BackColor = System.Drawing.Color.Transparent
        Me.NicePanelPieChartsTitle.CollapseButton = False
        ContainerImage3.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage3.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage3.Image = Nothing
        ContainerImage3.Size = PureComponents.NicePanel.ContainerImageSize.Inherit
        ContainerImage3.Transparency = 50
        Me.NicePanelPieChartsTitle.ContainerImage = ContainerImage3
        Me.NicePanelPieChartsTitle.ContextMenuButton = False
        HeaderImage7.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage7.Image = Nothing
        Me.NicePanelPieChartsTitle.FooterImage = HeaderImage7
        Me.NicePanelPieChartsTitle.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanelPieChartsTitle.FooterVisible = False
        Me.NicePanelPieChartsTitle.ForeColor = System.Drawing.Color.Black
        HeaderImage8.ClipArt = PureComponents.NicePanel.ImageClipArt.Piechart
        HeaderImage8.Image = Nothing
        Me.NicePanelPieChartsTitle.HeaderImage = HeaderImage8
        Me.NicePanelPieChartsTitle.HeaderText = "Pie Charts"
        Me.NicePanelPieChartsTitle.IsExpanded = True
        Me.NicePanelPieChartsTitle.Location = New System.Drawing.Point(192, 8)
        Me.NicePanelPieChartsTitle.Name = "NicePanelPieChartsTitle"
        Me.NicePanelPieChartsTitle.OriginalFooterVisible = False
        Me.NicePanelPieChartsTitle.OriginalHeight = 0
        Me.NicePanelPieChartsTitle.Resizable = False
        Me.NicePanelPieChartsTitle.Size = New System.Drawing.Size(132, 100)
        ContainerStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(11, Byte), Integer))
        ContainerStyle6.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle6.BorderColor = System.Drawing.Color.DarkGreen
        ContainerStyle6.BorderStyle = PureComponents.NicePanel.BorderStyle.None
        ContainerStyle6.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Center
        ContainerStyle6.FadeColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(152, Byte), Integer))
        ContainerStyle6.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        ContainerStyle6.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle6.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle6.ForeColor = System.Drawing.Color.Black
        ContainerStyle6.Shape = PureComponents.NicePanel.Shape.Rectangle
        PanelStyle3.ContainerStyle = ContainerStyle6
        PanelHeaderStyle12.BackColor = System.Drawing.Color.ForestGreen
        PanelHeaderStyle12.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle12.FadeColor = System.Drawing.Color.LightGreen
        PanelHeaderStyle12.FillStyle = PureComponents.NicePanel.FillStyle.HorizontalGradient
        PanelHeaderStyle12.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle12.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle12.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle12.Size = PureComponents.NicePanel.PanelHeaderSize.Footer
        PanelStyle3.FooterStyle = PanelHeaderStyle12
        PanelHeaderStyle13.BackColor = System.Drawing.Color.DarkSeaGreen
        PanelHeaderStyle13.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(184, Byte), Integer))
        PanelHeaderStyle13.FadeColor = System.Drawing.Color.DarkGreen
        PanelHeaderStyle13.FillStyle = PureComponents.NicePanel.FillStyle.ForwardDiagonal
        PanelHeaderStyle13.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle13.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle13.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHeaderStyle13.Size = PureComponents.NicePanel.PanelHeaderSize.Header
        PanelStyle3.HeaderStyle = PanelHeaderStyle13
        Me.NicePanelPieChartsTitle.Style = PanelStyle3
        Me.NicePanelPieChartsTitle.TabIndex = 22
        '
        'btnNewDateRange
        '
        Me.btnNewDateRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewDateRange.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewDateRange.Location = New System.Drawing.Point(796, 12)
        Me.btnNewDateRange.Name = "btnNewDateRange"
        Me.btnNewDateRange.Size = New System.Drawing.Size(24, 20)
        Me.btnNewDateRange.TabIndex = 24
        Me.btnNewDateRange.Text = "..."
        '
        'lblDateRange
        '
        Me.lblDateRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateRange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateRange.Location = New System.Drawing.Point(656, 12)
        Me.lblDateRange.Name = "lblDateRange"
        Me.lblDateRange.Size = New System.Drawing.Size(136, 20)
        Me.lblDateRange.TabIndex = 25
        Me.lblDateRange.Text = "00/00/0000 to 00/00/0000"
        Me.lblDateRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(824, 530)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNewDateRange)
        Me.Controls.Add(Me.NicePanelPrinter)
        Me.Controls.Add(Me.NicePanelPieChartsTitle)
        Me.Controls.Add(Me.NicePanelPrinterTitle)
        Me.Controls.Add(Me.NicePanel1)
        Me.Controls.Add(Me.NicePanelPieCharts)
        Me.Controls.Add(Me.lblDateRange)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmReports"
        Me.Text = "frmReports"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.NicePanel1.ResumeLayout(False)
        Me.NicePanelPrinter.ResumeLayout(False)
        Me.NicePanelPieCharts.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
