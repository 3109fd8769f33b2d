' Starts the application and holds shared helpers that reach program state through the
' module-level GlobalObj. At start-up the stored password is checked against a key kept in the
' registry to choose the run mode, and then the main form is shown modally. The other routines fit
' DataGrid columns to the grid, show error messages, build a new empty database, keep the
' recent-file list, fill a file with sample records, deep-copy objects, colour panels and make
' random values. Option Compare Text makes the = and <> string comparisons in this module ignore
' case.
Option Compare Text

Imports System.Data.DataException
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System.Math
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Module members are shared, so GlobalObj and MainForm are single instances for the whole program.
''' </summary>
Module modMain

	''' <summary>
	''' Program-wide state used by every routine here: run mode, title, colour schemes and the data
	''' collections.
	''' </summary>
	Public GlobalObj As New GlobalObject()
	Public MainForm As New frmMain()

	''' <summary>
	''' Windows Forms needs a single-threaded apartment on the UI thread for dialogs, the clipboard
	''' and COM controls.
	''' </summary>
	<STAThread()> _
	Sub Main()
        ' This is where all the processes etc start

        CheckPasswordAndKey()

        ' ShowDialog runs the message loop until the main form closes, and the program ends when
        ' Main returns.
        MainForm.ShowDialog()

	End Sub

	''' <summary>
	''' Scroll_Width is taken off the grid width before the free space is shared out, so the columns
	''' fit beside the vertical scroll bar.
	''' </summary>
	Public Sub ResizeDataGridColumns(ByVal dg As DataGrid, ByVal Scroll_Width As Integer)

		Try
			' Resize the columns to set their widths to occupy the width of the actual grid display
			Dim j As Integer, nc As Integer = 0
			' The column count comes from whichever kind of source is bound. A DataSet uses the
			' table named by DataMember. Any other source leaves nc at 0, so none of the loops
			' run.
			If TypeOf (dg.DataSource) Is DataSet _
			 Then
				nc = CType(dg.DataSource, DataSet). _
					Tables(dg.DataMember).Columns.Count
			ElseIf TypeOf (dg.DataSource) Is DataTable _
			 Then
				nc = CType(dg.DataSource, DataTable). _
					Columns.Count
			ElseIf TypeOf (dg.DataSource) Is DataView _
			 Then
				nc = CType(dg.DataSource, DataView). _
					Table.Columns.Count
			End If

			' Zero-width column styles from the first visible column on are counted, and nc is
			' lowered by that count, so the later loops stop sooner.
			Dim ColCount As Integer = 0
			For j = dg.FirstVisibleColumn To nc - 1
				' TableStyles(0) must exist. Without a table style this throws, the outer Catch
				' swallows it and no widths change.
				If (dg.TableStyles(0).GridColumnStyles(j).Width = 0) Then ColCount += 1
			Next
			nc -= ColCount

			Dim n As Integer = 0
			' ColAutoResize is a non-public DataGrid method found through reflection. If it is not
			' found, m is Nothing and each Invoke below throws into the inner Catch.
			Dim m As MethodInfo = dg.GetType.GetMethod("ColAutoResize", BindingFlags.NonPublic Or BindingFlags.Instance)
			Dim total_width As Integer = 0
			Dim current_width As Integer = 0
			For j = dg.FirstVisibleColumn To nc - 1
				Dim cs As DataGridColumnStyle = dg.TableStyles(0).GridColumnStyles(j)
				' String.Equals compares by ordinal, so Option Compare Text has no effect here. A
				' column whose MappingName is all upper case, such as "ID", keeps its width and
				' counts toward total_width. A name such as "Amount" is auto-sized and counted in
				' n.
				If String.Equals(cs.MappingName, cs.MappingName.ToUpper) Then
					total_width += cs.Width
				Else
					' not sure why this doesn't work without the try catch - but doing it this way works
					Try
						' Fits the column to its content first. If the call fails, the inner Catch
						' keeps the column's current width and the loop goes on to the next
						' column.
						m.Invoke(dg, New Object() {j})
					Catch
					End Try

					current_width += cs.Width
					n += 1
				End If
			Next

			' Subtract the screen width less the scroll bar
			' Subtract the total width minus the total of the set widths
			Dim free_width As Integer = dg.Width - Scroll_Width - total_width

			' Every auto-sized column then gets an equal share of the space left, replacing its
			' auto-sized width.
			For j = dg.FirstVisibleColumn To nc - 1
				Dim cs As DataGridColumnStyle = dg.TableStyles(0).GridColumnStyles(j)
				If String.Equals(cs.MappingName, cs.MappingName.ToUpper) Then
				Else
					' Example: a grid 500 wide, a scroll width of 20 and fixed columns totalling
					' 180 leave 300, and with n = 3 each column gets 100. CInt rounds halves to
					' even, so 301 / 2 = 150.5 gives 150. If n is 0, the division gives infinity,
					' CInt throws and the outer Catch ends the method.
					cs.Width = CInt(free_width / n)
				End If
			Next

			nc = 0
			j = 0
			m = Nothing
		Catch e As Exception
			' not much a user can do if this fails - just let it be
		End Try

	End Sub

	' *************************************************************************************
	' This is called whenever any of the Data layer objects register an error
	' *************************************************************************************
	Sub RaiseSystemError(ByVal CurrentForm As Form, ByVal aErrorNumber As String, Optional ByVal aMessage As String = "Sorry, there has been a system error, please try again.")

		' The form's own cursor is saved, so a busy cursor can be shown again after the message
		' box.
		Dim MyCursor As Cursor

		' CurrentForm may be Nothing. Then only the message box is shown and no cursor is touched.
		If Not IsNothing(CurrentForm) Then
			MyCursor = CurrentForm.Cursor
			CurrentForm.Cursor = Cursors.Default
		End If

		' The caption carries the caller's error number; the text is the default apology unless
		' aMessage is given.
		MessageBox.Show(aMessage, "System Error #" & aErrorNumber, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		If Not IsNothing(CurrentForm) Then
			CurrentForm.Cursor = MyCursor
		End If

	End Sub

#Region "Create New Blank DB"

	''' <summary>
	''' Returns False, leaving the file alone, when the file already exists or the database cannot
	''' be created. Otherwise it returns the result of writing the system record.
	''' </summary>
	Function CreateNewBlankDatabase(ByVal aDbName As String, Optional ByVal aPassword As String = "") As Boolean 'WORKS !
		Dim sFilename As String = aDbName

		If File.Exists(sFilename) Then Return False

		' Create the Database Definition
		Dim ContactDetails As New ContactDetails()
		Dim ContactNums As New ContactNums
		Dim SystemFile As New clsFile

		Dim db As New DatabaseCreate(aDbName)
		' Each AddTableDefinition takes the DatabaseCreate and returns it, and the result is
		' assigned back each time, so the table definitions build up in one object before Create
		' runs.
		db = GlobalObj.Banks.AddTableDefinition(db)
		db = ContactDetails.AddTableDefinition(db)
		db = ContactNums.AddTableDefinition(db)
		db = GlobalObj.Categories.AddTableDefinition(db)
		db = GlobalObj.CatGroups.AddTableDefinition(db)
		db = GlobalObj.Accounts.AddTableDefinition(db)
		db = GlobalObj.RegularTransSeries.AddTableDefinition(db)
		db = SystemFile.AddTableDefinition(db)

		' Create the Database
		If db.Create(aPassword) = False Then
			Return False
		End If

		' The data version is set only after Create succeeds, because the dump writes into the new
		' database.
		SystemFile.DataVersion = GlobalObj.MainApp.DataVersionNumber
		' Dump the System File to the new database
		Return SystemFile.DumpDataToDatabase(aDbName)

	End Function

#End Region

#Region "RegistryRoutines"

	''' <summary>
	''' The recent-file list has four slots, 0 to 3. Example: A,B,C,D then opening E gives E,A,B,C,
	''' and D is dropped.
	''' </summary>
	Sub NewFirstRecentFile(ByVal sFilename As String)
		' Add / update MRU file list

		Dim rvs As New RegistryValues(GlobalObj.MainApp.Title, False)
		Dim i As Integer

		With rvs

			' Only slot 0 is checked, case-insensitively under Option Compare Text. Reopening the
			' newest file changes nothing, but a name held in slots 1 to 3 is shifted like any
			' other entry.
			If .RecentFile(0) <> sFilename Then

				' Copying from the bottom up moves each slot before it is overwritten. Copying top
				' down would fill every slot with the old first entry.
				For i = 3 To 1 Step -1
					.RecentFile(i) = .RecentFile(i - 1)
				Next
				.RecentFile(0) = sFilename
			End If

			' Values are saved on every call, even when the list did not change.
			.SaveAllValues()

		End With
	End Sub

	''' <summary>
	''' Main calls this before the main form is shown, so the run mode is set before any form code
	''' reads it.
	''' </summary>
	Sub CheckPasswordAndKey()
		' CHECK PASSWORD
		' NOTE THAT ALL FUnctions called BEFORE this Sub MUST NOT Run DB ops.

		GlobalObj.MainApp.RunMode = MainApp.ProgramModeType.Restricted

		Dim rv As New RegistryValues(GlobalObj.MainApp.Title, False)

		With rv

			' A missing key is made once and saved at once, so later runs check the password
			' against the same key.
			If .PasswordKey_Decrypted = "" Then
				' Create a new passwordKey
				.PasswordKey_Decrypted = GlobalObj.GenerateNewPasswordKey()
				.SaveAllValues()
			End If

			If .Password_Decrypted <> "" Then

				' Normal mode is set only when a password is stored and matches the key. Every
				' other case stays in the Restricted mode set at the start.
				If GlobalObj.KeyMatchesPassword(.PasswordKey_Decrypted, .Password_Decrypted) = True Then

					GlobalObj.MainApp.RunMode = MainApp.ProgramModeType.Normal

				End If

			End If

		End With

	End Sub

#End Region

#Region "Create Dummy Data"

	''' <summary>
	''' Writes are held back while the whole sample set is built in memory. The flag is cleared just
	''' before the single DumpAllData call at the end.
	''' </summary>
	Sub FillCurrentFileWithExampleData()
		' Add known data to file then dump all data - not many steps needed.

		GlobalObj.SuspendDatabaseDump = True

		Dim aBank As New Bank()
		' Holds three IDs, indexes 0 to 2: the IDs returned for the three banks, which the
		' accounts below link to.
		Dim NewBankIDS(2) As Integer

		aBank = New Bank()
		With aBank
			' BankID 0 is passed for a new bank. The ID that AddEditBank returns is kept, not this
			' value.
			.BankID = 0
			.Title = "Bank of England"
			.AddContactNum("Work", "01252 7627631")
			.AddContactNum("Fax", "01252 7627632")
			.Address1 = "235 Main Street"
			.Address2 = "Townsville"
			.Address3 = "New London"
			.PostCode = "T56 8Y"
			.Comment = "Comment for Bank of England"
			.Email = "query@bankofengland.co.uk"
			.Website = "http://www.bankofengland.co.uk"
		End With
		NewBankIDS(0) = GlobalObj.Banks.AddEditBank(aBank)

		aBank = New Bank()
		With aBank
			.BankID = 0
			.Title = "Bank of America"
			.AddContactNum("Work", "01252 5463622")
			.AddContactNum("Fax", "01252 5463623")
			.Address1 = "1765 George Road"
			.Address2 = "UpTown"
			.Address3 = "Black City"
			.PostCode = "R34 6UY"
			.Comment = "Comment for Bank of America"
			.Email = "query@bankofamerica.com"
			.Website = "http://www.bankofamerica.com"
		End With
		NewBankIDS(1) = GlobalObj.Banks.AddEditBank(aBank)

		aBank = New Bank()
		With aBank
			.BankID = 0
			.Title = "Bank of Ireland"
			.AddContactNum("Work", "01252 5418282")
			.AddContactNum("Fax", "01252 5418281")
			.Address1 = "456 Up Street"
			.Address2 = "DownTown"
			.Address3 = "White City"
			.PostCode = "I56 6TR"
			.Comment = "Comment for Bank of Ireland"
			.Email = "query@bankofireland.ie"
			.Website = "http://www.bankofireland.ie"
		End With
		NewBankIDS(2) = GlobalObj.Banks.AddEditBank(aBank)


		With GlobalObj
			' Accounts 1 to 3 get random opening amounts and link to the banks in the order they
			' were added.
			.Accounts.AddEditAccount(1, "Current Account", 0, getRandomDecimal(-300, 300), "An example current account", AccountStatus.Open, 0, "CUR", NewBankIDS(0), "26526376", "12-38-67")
			.Accounts.AddEditAccount(2, "Savings Account", 0, getRandomDecimal(-300, 300), "An example savings account", AccountStatus.Open, 0, "SAV", NewBankIDS(1), "57837634", "23-67-43")
			.Accounts.AddEditAccount(3, "Investment Account", 0, getRandomDecimal(-300, 300), "An example investment account", AccountStatus.Open, 0, "INV", NewBankIDS(2), "45347684", "65-12-45")

			.Categories.AddEditCategory(1, "Cash Withdrawal")
			' Categories are looked up by their ID as a string. Format(1, "") gives "1".
			.Categories.Item(Format(1, "")).QuickCategory = True

			.Categories.AddEditCategory(2, "Bank Interest")

			.Categories.AddEditCategory(3, "Cheapo Power - Electricity")
			.Categories.AddEditCategory(4, "Cheapo Power - Gas")
			.Categories.AddEditCategory(5, "National Power - Oil")
			.Categories.AddEditCategory(6, "Mobile Phone")
			.Categories.AddEditCategory(7, "Credit Card 1")
			.Categories.AddEditCategory(8, "Credit Card 2")
			.Categories.AddEditCategory(9, "Car Service")
			.Categories.AddEditCategory(10, "Car Petrol")
			.Categories.AddEditCategory(11, "Car Tax")
			.Categories.AddEditCategory(12, "School Fees")
			.Categories.AddEditCategory(13, "Child Care")
			.Categories.AddEditCategory(14, "Car Insurance")
			.Categories.AddEditCategory(15, "Home Insurance")
			.Categories.AddEditCategory(16, "Dental Fees")
			.Categories.AddEditCategory(17, "Telephone")
			.Categories.AddEditCategory(18, "Broadband")
			.Categories.AddEditCategory(19, "Life Assurance")
			.Categories.AddEditCategory(20, "Mortgage")
			.Categories.AddEditCategory(21, "Professional Fees")
			.Categories.AddEditCategory(22, "Wages")
			.Categories.AddEditCategory(23, "Cash Deposit")

			' Groups list category IDs added above, and one category may be in several groups.
			' Category 4 is in groups 3, 4, 6 and 8.
			.CatGroups.AddEditCatGroup(1, "Car", "CAR", New Integer() {9, 10, 11, 14})
			.CatGroups.AddEditCatGroup(2, "Credit Cards", "CRE", New Integer() {7, 8})
			.CatGroups.AddEditCatGroup(3, "Cheapo Power", "CHP", New Integer() {3, 4})
			.CatGroups.AddEditCatGroup(4, "All Fuel", "FUE", New Integer() {3, 4, 5})
			.CatGroups.AddEditCatGroup(5, "Insurance", "INS", New Integer() {14, 15})
			.CatGroups.AddEditCatGroup(6, "Oil and Gas", "OAG", New Integer() {4, 5})
			.CatGroups.AddEditCatGroup(7, "Children", "CHI", New Integer() {12, 13})
			.CatGroups.AddEditCatGroup(8, "House", "HOU", New Integer() {3, 4, 5, 15, 17, 18, 20})

			Dim i As Integer
			Dim anITR As Transaction
			Dim aDate As Date
			Dim bDateTime As DateTime
			' 0 To 64 runs 65 times. Each amount is a whole -10 to -200 in steps of 10, under
			' category 1.
			For i = 0 To 64
				' Dates fall 0 to 300 days before now. .Date drops the time of day.
				bDateTime = DateAdd(DateInterval.Day, getRandomNumber(-300, 0), Now)
				aDate = bDateTime.Date
				anITR = New Transaction(1, 0, aDate, getRandomNumber(1, 20) * 10 * -1, "", "", 0, 0, 1, TransactionStatuses.Reconciled)
				.Accounts.Item("1").Transactions.AddEditTransaction(anITR, Nothing)
			Next

			' Thirteen credits under category 22, each between 1889.00 and 1999.99 after
			' getRandomDecimal's cents adjustment.
			For i = 0 To 12
				bDateTime = DateAdd(DateInterval.Day, getRandomNumber(-300, 0), Now)
				aDate = bDateTime.Date
				anITR = New Transaction(1, 0, aDate, getRandomDecimal(1890, 2000), "", "", 0, 0, 22, TransactionStatuses.Reconciled)
				.Accounts.Item("1").Transactions.AddEditTransaction(anITR, Nothing)
			Next

			' 65 small amounts, each given a random category from 2 to 21.
			For i = 0 To 64
				bDateTime = DateAdd(DateInterval.Day, getRandomNumber(-300, 0), Now)
				aDate = bDateTime.Date
				anITR = New Transaction(1, 0, aDate, getRandomDecimal(-99, 12), "", "", 0, 0, getRandomNumber(2, 21), TransactionStatuses.Reconciled)
				.Accounts.Item("1").Transactions.AddEditTransaction(anITR, Nothing)
			Next

			' Account 2 gets 65 credits and account 3 gets 101, all under category 23.
			For i = 0 To 64
				bDateTime = DateAdd(DateInterval.Day, getRandomNumber(-300, 0), Now)
				aDate = bDateTime.Date
				anITR = New Transaction(2, 0, aDate, getRandomDecimal(1, 200), "", "", 0, 0, 23, TransactionStatuses.Reconciled)
				.Accounts.Item("2").Transactions.AddEditTransaction(anITR, Nothing)
			Next

			For i = 0 To 100
				bDateTime = DateAdd(DateInterval.Day, getRandomNumber(-300, 0), Now)
				aDate = bDateTime.Date
				anITR = New Transaction(3, 0, aDate, getRandomDecimal(1, 200), "", "", 0, 0, 23, TransactionStatuses.Reconciled)
				.Accounts.Item("3").Transactions.AddEditTransaction(anITR, Nothing)
			Next


			' ADD REGULAR TRANSACTIONS TO CURRENT ACCOUNT

			Dim aTSE As New RegularTransSeries(0, 1, 22, DateSerial(2005, 1, 28), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Quarterly, 1856.65, -1)
			' The start dates are built from their year, month and day, whatever this machine's
			' date format. 01/01/3001 serves as the end date. Positive amounts are income and
			' negative ones are payments.
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, 1, 3, DateSerial(2005, 1, 14), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -53.23, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, 1, 4, DateSerial(2005, 1, 19), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -34.6, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, 1, 15, DateSerial(2005, 1, 21), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -13.45, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			' A fortnightly payment, while most of the other series here are monthly.
			aTSE = New RegularTransSeries(0, 1, 13, DateSerial(2005, 1, 3), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Fortnightly, -9.99, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, 1, 17, DateSerial(2005, 1, 18), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -45.5, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			' Cleared before DumpAllData so the final call writes everything just added.
			.SuspendDatabaseDump = False
			.DumpAllData("")
		End With


	End Sub

	''' <summary>
	''' Looks up the account and categories by name, not by ID. Each named category must exist, or
	''' CategoryID is read from whatever Item returns.
	''' </summary>
	Private Sub CreateRegularTransSeries()
		'REGULAR TRANSACTIONS

		' Generates pre stored regular (direct debit etc.) transactions

		GlobalObj.SuspendDatabaseDump = True

		Dim AccID As Integer
		'REGULAR EXPENSES
		AccID = GlobalObj.Accounts.Item("Smile", False).AccountID
		' These dates come from DateValue on day-first strings, which are read with this machine's
		' date format.
		With GlobalObj

			'DIRECT DEBITS
			Dim aTSE As New RegularTransSeries(0, AccID, .Categories.Item("North Lanarkshire", True).CategoryID, DateValue("28/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -139.0, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("POMP Fees", True).CategoryID, DateValue("28/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -170.0, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("RICS", True).CategoryID, DateValue("31/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -41, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Child Tax Credit", True).CategoryID, DateValue("31/01/2006"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Quarterly, 41.84, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("BBC", True).CategoryID, DateValue("01/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -10.99, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Dentist Denplan", True).CategoryID, DateValue("01/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -28.24, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			' THEN SOME PERMANENT ORDERS

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Scottish Widows", True).CategoryID, DateValue("03/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -54.1, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Esure", True).CategoryID, DateValue("03/01/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -14.52, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Halifax", True).CategoryID, DateValue("04/02/2006"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Quarterly, 800.0, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("British Gas", True).CategoryID, DateValue("05/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "Electricity Supply", 0, Freq.Monthly, -48.5, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("British Gas", True).CategoryID, DateValue("10/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "Gas Supply", 0, Freq.Monthly, -62, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Scottish Widows", True).CategoryID, DateValue("10/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -44.08, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)


			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("PlusNet Broadband", True).CategoryID, DateValue("11/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -18.99, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Intelligent Finance", True).CategoryID, DateValue("16/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -380.78, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("sky - Digital", True).CategoryID, DateValue("21/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -42.5, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)


			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("British Telecom", True).CategoryID, DateValue("24/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -46.5, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("Car - Insurance", True).CategoryID, DateValue("25/12/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Monthly, -29.91, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)


			aTSE = New RegularTransSeries(0, AccID, .Categories.Item("National Trust", True).CategoryID, DateValue("20/04/2005"), DateValue("01/01/3001"), DateValue(CStr(Now)), "", 0, Freq.Yearly, -54.0, -1)
			.RegularTransSeries.AddEditTransSeries(aTSE)

			' Only the regular series collection is written, and only to the file currently open.
			.SuspendDatabaseDump = False
			.RegularTransSeries.DumpDataToDatabase(GlobalObj.MainApp.CurrentFileName)
		End With
	End Sub

#End Region

#Region "Auxialiaries"

	''' <summary>
	''' Makes a copy by serializing the object to memory and deserializing it. Every object it
	''' refers to must also be serializable.
	''' </summary>
	Function ObjectCopy(ByVal obj As Object) As Object
		' Returns A DEEP copy of the object passed in.
		' MUST HAVE <Serializable()> directly above the class definition.

		Dim stm As New MemoryStream(5000)
		' The Clone context tells serialization callbacks that the stream is made for copying.
		Dim sc As New StreamingContext(StreamingContextStates.Clone)
		Dim bf As New BinaryFormatter(Nothing, sc)

		bf.Serialize(stm, obj)
		' The stream must be rewound, because Deserialize reads from the current position, which
		' is the end after Serialize.
		stm.Seek(0, SeekOrigin.Begin)
		ObjectCopy = bf.Deserialize(stm)
		stm.Close()

	End Function

	Sub ColourPanel(ByVal panel As PureComponents.NicePanel.NicePanel)
		' Set panel back colors etc. in tasks panel
		Dim cs = GlobalObj.MainApp.CurrentColorScheme
		' The scheme is read once. Each colour then comes from MainApp's default indexed property
		' by scheme and colour role.
		With panel.Style
			With .ContainerStyle
				.BackColor = GlobalObj.MainApp(cs, MoneyColor.ContainerBack)
				.FadeColor = GlobalObj.MainApp(cs, MoneyColor.ContainerFade)
				.BorderColor = GlobalObj.MainApp(cs, MoneyColor.ContainerBorder)
				.BaseColor = GlobalObj.MainApp(cs, MoneyColor.ContainerBase)
				.ForeColor = GlobalObj.MainApp(cs, MoneyColor.ContainerFore)
				.FlashItemBackColor = GlobalObj.MainApp(cs, MoneyColor.ContainerFlash)
				.FocusItemBackColor = GlobalObj.MainApp(cs, MoneyColor.ContainerFocus)
			End With
			With .HeaderStyle
				.BackColor = GlobalObj.MainApp(cs, MoneyColor.HeaderBack)
				.FadeColor = GlobalObj.MainApp(cs, MoneyColor.HeaderFade)
				.ForeColor = GlobalObj.MainApp(cs, MoneyColor.HeaderFore)
				.FlashBackColor = GlobalObj.MainApp(cs, MoneyColor.HeaderFlashBack)
				.FlashFadeColor = GlobalObj.MainApp(cs, MoneyColor.HeaderFlashFade)
				.FlashForeColor = GlobalObj.MainApp(cs, MoneyColor.HeaderFlashFore)
				.ButtonColor = GlobalObj.MainApp(cs, MoneyColor.HeaderButton)
			End With
			With .FooterStyle
				.BackColor = GlobalObj.MainApp(cs, MoneyColor.FooterBack)
				.FadeColor = GlobalObj.MainApp(cs, MoneyColor.FooterFade)
				.ForeColor = GlobalObj.MainApp(cs, MoneyColor.FooterFore)
				.FlashBackColor = GlobalObj.MainApp(cs, MoneyColor.FooterFlashBack)
				.FlashFadeColor = GlobalObj.MainApp(cs, MoneyColor.FooterFlashFade)
				.FlashForeColor = GlobalObj.MainApp(cs, MoneyColor.FooterFlashFore)
			End With
		End With
	End Sub

	''' <summary>
	''' Both bounds are included. Example: (-300, 0) gives Rnd * 301 - 300, a value from -300 up to
	''' just under 1, and Int floors it to -300 to 0.
	''' </summary>
	Function getRandomNumber(ByVal aLowerValue As Integer, ByVal aUpperValue As Integer) As Integer
		' randomly generates random number between Low/High
		Randomize()
		Return CType(Int((aUpperValue - aLowerValue + 1) * Rnd() + aLowerValue), Integer)

	End Function

	''' <summary>
	''' Picks a whole number in range the same way, then moves it 0.01 to 1.00 toward positive
	''' values when it is 0 or less, or down when it is above 0.
	''' </summary>
	Function getRandomDecimal(ByVal aLowerValue As Integer, ByVal aUpperValue As Integer) As Decimal
		Randomize()
		getRandomDecimal = CType(Int((aUpperValue - aLowerValue + 1) * Rnd() + aLowerValue), Integer)
		' Example: 1950 less 0.37 gives 1949.63. Example: -120 plus 0.40 gives -119.60. Zero takes
		' the Else branch and becomes positive.
		If getRandomDecimal > 0 Then
			getRandomDecimal -= getRandomNumber(1, 100) / 100.0
		Else
			getRandomDecimal += getRandomNumber(1, 100) / 100.0
		End If
	End Function

#End Region

End Module
