Partial Class frmMain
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

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenExample As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportQIF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSetPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemovePassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecentFile0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecentFile3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTransactions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBanks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCatGroups As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegularTrans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalendar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBalance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColourScheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelTitle As System.Windows.Forms.Panel
    Friend WithEvents lblCurrentPage As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpenExample = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImportQIF = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSetPassword = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemovePassword = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecentFile0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecentFile1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecentFile2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecentFile3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTransactions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBanks = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCategories = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAccounts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCatGroups = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegularTrans = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalendar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBalance = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuColourScheme = New System.Windows.Forms.ToolStripMenuItem
        Me.panelTitle = New System.Windows.Forms.Panel
        Me.lblCurrentPage = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.panelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuColourScheme})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(792, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewFile, Me.mnuOpen, Me.mnuOpenExample, Me.mnuImportQIF, Me.mnuSeparator1, Me.mnuSetPassword, Me.mnuRemovePassword, Me.mnuSeparator2, Me.mnuRecentFile0, Me.mnuRecentFile1, Me.mnuRecentFile2, Me.mnuRecentFile3, Me.mnuSeparator3, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuNewFile
        '
        Me.mnuNewFile.Name = "mnuNewFile"
        Me.mnuNewFile.Text = "&New File..."
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "&Open..."
        '
        'mnuOpenExample
        '
        Me.mnuOpenExample.Name = "mnuOpenExample"
        Me.mnuOpenExample.Text = "Open &Example File"
        '
        'mnuImportQIF
        '
        Me.mnuImportQIF.Name = "mnuImportQIF"
        Me.mnuImportQIF.Text = "&Import QIF File..."
        '
        'mnuSetPassword
        '
        Me.mnuSetPassword.Name = "mnuSetPassword"
        Me.mnuSetPassword.Text = "&Set or Change Password..."
        '
        'mnuRemovePassword
        '
        Me.mnuRemovePassword.Name = "mnuRemovePassword"
        Me.mnuRemovePassword.Text = "&Remove Password"
        '
        'mnuRecentFile0
        '
        Me.mnuRecentFile0.Name = "mnuRecentFile0"
        Me.mnuRecentFile0.Tag = 0
        '
        'mnuRecentFile1
        '
        Me.mnuRecentFile1.Name = "mnuRecentFile1"
        Me.mnuRecentFile1.Tag = 1
        '
        'mnuRecentFile2
        '
        Me.mnuRecentFile2.Name = "mnuRecentFile2"
        Me.mnuRecentFile2.Tag = 2
        '
        'mnuRecentFile3
        '
        Me.mnuRecentFile3.Name = "mnuRecentFile3"
        Me.mnuRecentFile3.Tag = 3
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTransactions, Me.mnuBanks, Me.mnuCategories, Me.mnuAccounts, Me.mnuCatGroups, Me.mnuRegularTrans, Me.mnuCalendar, Me.mnuBalance, Me.mnuReports})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Text = "&View"
        '
        'mnuTransactions
        '
        Me.mnuTransactions.Name = "mnuTransactions"
        Me.mnuTransactions.Tag = "frmTrans"
        Me.mnuTransactions.Text = "&Transactions"
        '
        'mnuBanks
        '
        Me.mnuBanks.Name = "mnuBanks"
        Me.mnuBanks.Tag = "Banks"
        Me.mnuBanks.Text = "&Banks"
        '
        'mnuCategories
        '
        Me.mnuCategories.Name = "mnuCategories"
        Me.mnuCategories.Tag = "Categories"
        Me.mnuCategories.Text = "&Categories"
        '
        'mnuAccounts
        '
        Me.mnuAccounts.Name = "mnuAccounts"
        Me.mnuAccounts.Tag = "Accounts"
        Me.mnuAccounts.Text = "&Accounts"
        '
        'mnuCatGroups
        '
        Me.mnuCatGroups.Name = "mnuCatGroups"
        Me.mnuCatGroups.Tag = "CatGroups"
        Me.mnuCatGroups.Text = "Category &Groups"
        '
        'mnuRegularTrans
        '
        Me.mnuRegularTrans.Name = "mnuRegularTrans"
        Me.mnuRegularTrans.Tag = "frmRegularTrans"
        Me.mnuRegularTrans.Text = "&Scheduled Transactions"
        '
        'mnuCalendar
        '
        Me.mnuCalendar.Name = "mnuCalendar"
        Me.mnuCalendar.Tag = "frmCalendar"
        Me.mnuCalendar.Text = "Ca&lendar"
        '
        'mnuBalance
        '
        Me.mnuBalance.Name = "mnuBalance"
        Me.mnuBalance.Tag = "frmBalance"
        Me.mnuBalance.Text = "&Future Balance"
        '
        'mnuReports
        '
        Me.mnuReports.Name = "mnuReports"
        Me.mnuReports.Tag = "frmReports"
        Me.mnuReports.Text = "&Reports"
        '
        'mnuColourScheme
        '
        Me.mnuColourScheme.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("Blue"), New System.Windows.Forms.ToolStripMenuItem("Rose"), New System.Windows.Forms.ToolStripMenuItem("Silver"), New System.Windows.Forms.ToolStripMenuItem("Forest"), New System.Windows.Forms.ToolStripMenuItem("Gold"), New System.Windows.Forms.ToolStripMenuItem("Ocean"), New System.Windows.Forms.ToolStripMenuItem("Sky"), New System.Windows.Forms.ToolStripMenuItem("Sunset"), New System.Windows.Forms.ToolStripMenuItem("Wood"), New System.Windows.Forms.ToolStripMenuItem("Random")})
        Me.mnuColourScheme.Name = "mnuColourScheme"
        Me.mnuColourScheme.Text = "&Colour Scheme"
        '
        'panelTitle
        '
        Me.panelTitle.Controls.Add(Me.lblCurrentPage)
        Me.panelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTitle.Location = New System.Drawing.Point(0, 24)
        Me.panelTitle.Name = "panelTitle"
        Me.panelTitle.Size = New System.Drawing.Size(792, 28)
        Me.panelTitle.TabIndex = 1
        '
        'lblCurrentPage
        '
        Me.lblCurrentPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrentPage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPage.Name = "lblCurrentPage"
        Me.lblCurrentPage.TabIndex = 0
        Me.lblCurrentPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panelTitle)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.panelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
