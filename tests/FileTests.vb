Imports TheMoneyProgram

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test runs its body through UI.Run and works on the shared GlobalObj and MainForm. The
''' assembly attribute above makes xUnit run the tests one at a time, so one test's open file is
''' never swapped out under another.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' A GUID in "N" format is 32 hex digits with no hyphens, so each call gives a new name in the
    ''' temp folder, such as &lt;temp&gt;\&lt;32 digits&gt;.mon. Nothing is created on disk here.
    ''' </summary>
    Public Shared Function NewFileName(Optional ByVal aExtension As String = ".mon") As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & aExtension)
    End Function

    ''' <summary>
    ''' What the open file holds, as one line to compare.
    ''' </summary>
    Private Shared Function Summary() As String
        ' Each bank's contact numbers are written as Title:Number;. Two summaries therefore match
        ' only if the banks and their numbers come back in the same order.
        Dim lNumbers As String = ""
        For i As Integer = 0 To GlobalObj.Banks.Count - 1
            For j As Integer = 0 To GlobalObj.Banks(i).NumContactNums - 1
                lNumbers &= GlobalObj.Banks(i).Title & ":" & GlobalObj.Banks(i).ContactNum(j) & ";"
            Next
        Next
        ' The counts, the total and the numbers are joined into one string, so one equality check
        ' catches a change in any of them.
        With GlobalObj
            Return String.Format("{0} banks, {1} accounts, {2} categories, {3} groups, {4} series, {5} transactions, total {6}, {7}", _
                .Banks.Count, .Accounts.Count, .Categories.Count, .CatGroups.Count, .RegularTransSeries.Count, _
                .Accounts.TotalNumTransactions, .Accounts.getTotalAmount(TransType.All), lNumbers)
        End With
    End Function

    <Fact>
    Public Sub NewFileIsAcceptedByOpen()
        UI.Run(Sub()
            Dim lFileName As String = NewFileName()
            ' These calls report success as an empty string, so Assert.Equal("") also shows the
            ' returned message text when they fail.
            Assert.Equal("", MainForm.NewMoneyFile(lFileName))
            Assert.Equal("", MainForm.OpenMoneyFile(lFileName, ""))
            Assert.Equal(lFileName, GlobalObj.MainApp.CurrentFileName)
        End Sub)
    End Sub

    <Fact>
    Public Sub ExampleFileIsFilledAndComesBackFromTheRecentFiles()
        UI.Run(Sub()
            ' The example is written wherever ExampleFilenameAndPath points, so pointing it at a
            ' new temp name keeps each run on its own file.
            GlobalObj.MainApp.ExampleFilenameAndPath = NewFileName()
            Assert.Equal("", MainForm.CreateExampleFile())
            Dim lSummary As String = Summary()
            Assert.StartsWith("3 banks, 3 accounts, 23 categories, 8 groups, 6 series", lSummary)
            Assert.InRange(GlobalObj.Accounts.TotalNumTransactions, 309, 320)
            ' Splitting on ';' gives one more piece than there are separators. Length - 1 is
            ' therefore the count of contact numbers, which must be 6 across the 3 banks.
            Assert.Equal(6, lSummary.Split(";"c).Length - 1)

            ' A new GlobalObject drops everything that was loaded. The summary can then match only
            ' if the file named first in the recent-files list restores all of it.
            GlobalObj = New GlobalObject()
            Assert.Equal("", MainForm.OpenMoneyFile(New RegistryValues(GlobalObj.MainApp.Title, False).RecentFile(0), ""))
            Assert.Equal(lSummary, Summary())

            ' On a machine whose dates are month first.
            Dim lCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            ' Under en-US, dates read month first. The culture in use before is restored in
            ' Finally even if CreateExampleFile throws.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Try
                GlobalObj.MainApp.ExampleFilenameAndPath = NewFileName()
                Assert.Equal("", MainForm.CreateExampleFile())
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = lCulture
            End Try
            ' VB date literals are always month/day/year, so #1/28/2005# is 28 January 2005 in any
            ' culture. The series must give these six start dates in this order.
            Assert.Equal({#1/28/2005#, #1/14/2005#, #1/19/2005#, #1/21/2005#, #1/3/2005#, #1/18/2005#},
                         GlobalObj.RegularTransSeries.Cast(Of RegularTransSeries)().Select(Function(aSeries) aSeries.StartDate))
        End Sub)
    End Sub

    <Fact>
    Public Sub FileWithPasswordOpensOnlyWithIt()
        UI.Run(Sub()
            Dim lFileName As String = NewFileName()
            Assert.Equal("", MainForm.NewMoneyFile(lFileName))
            Assert.NotEqual("", MainForm.SetFilePassword("abc"))
            Assert.Equal("", MainForm.SetFilePassword("secret1"))
            ' The category is added after the password is set, so the reopen shows that data
            ' written to the protected file survives.
            GlobalObj.Categories.AddEditCategory(0, "Rent")

            ' Both the empty password and a wrong one must be refused before the right one opens
            ' the file. The category's title then shows that the data was read.
            Assert.NotEqual("", MainForm.OpenMoneyFile(lFileName, ""))
            Assert.NotEqual("", MainForm.OpenMoneyFile(lFileName, "wrong12"))
            Assert.Equal("", MainForm.OpenMoneyFile(lFileName, "secret1"))
            Assert.Equal("Rent", GlobalObj.Categories(0).Title)

            Assert.Equal("", MainForm.RemoveFilePassword())
            Assert.Equal("", MainForm.OpenMoneyFile(lFileName, ""))
        End Sub)
    End Sub

    <Fact>
    Public Sub FileThatIsNotTheProgramsIsRefused()
        UI.Run(Sub()
            ' The valid file is opened first, so the last assertion can show that neither refused
            ' open replaced it as the current file.
            Dim lFileName As String = NewFileName()
            Assert.Equal("", MainForm.NewMoneyFile(lFileName))

            Dim lTextFile As String = NewFileName(".txt")
            File.WriteAllText(lTextFile, "Not a database")
            Assert.NotEqual("", MainForm.OpenMoneyFile(lTextFile, ""))

            ' Unlike the text file, this is a database that opens, holding only a table named
            ' Other. The test expects the refusal message to contain "is not a".
            Dim lOtherDatabase As New DatabaseCreate(NewFileName())
            lOtherDatabase.AddTable("Other")
            lOtherDatabase.Table("Other").AddField("Name", DatabaseCreate.DbTable.FieldTypeStructure.aText, 10)
            Assert.True(lOtherDatabase.Create())
            Assert.Contains("is not a", MainForm.OpenMoneyFile(lOtherDatabase.FileName, ""))

            Assert.Equal(lFileName, GlobalObj.MainApp.CurrentFileName)
        End Sub)
    End Sub

    <Fact>
    Public Sub TextAndDatesComeBackAsTheyWereSaved()
        UI.Run(Sub()
            Assert.Equal("", MainForm.NewMoneyFile(NewFileName()))
            ' Saved on a machine that writes 10,5.
            Dim lCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            ' de-DE writes decimals with a comma, so 10.5 and -12.34 are saved under it and must
            ' read back unchanged under the restored culture.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Try
                GlobalObj.Accounts.AddEditAccount(0, "Current ""A""", 0, 10.5D, "", AccountStatus.Open, 0, "CUR", 0, "", "")
                ' The comment mixes double quotes, single quotes and #, and the cheque number is
                ' SQL text. Each must come back character for character.
                GlobalObj.Accounts("1").Transactions.AddEditTransaction(New Transaction(1, 0, #3/25/2025#, -12.34D, "He said ""hi"", #1 'ok'", "DELETE * FROM", 0, 0, 0, 1))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = lCulture
            End Try

            ' The current file is opened again, so the checks below read what was saved rather
            ' than what was typed.
            Assert.Equal("", MainForm.OpenMoneyFile(GlobalObj.MainApp.CurrentFileName, ""))
            Assert.Equal("Current ""A""", GlobalObj.Accounts("1").Title)
            Assert.Equal(10.5D, GlobalObj.Accounts("1").OpeningBalance)
            With GlobalObj.Accounts("1").Transaction(0)
                Assert.Equal(#3/25/2025#, .EntryDate)
                Assert.Equal(-12.34D, .Amount)
                Assert.Equal("He said ""hi"", #1 'ok'", .Comment)
                Assert.Equal("DELETE * FROM", .ChequeNumber)
                Assert.Equal(1, .TransStatus)
            End With
        End Sub)
    End Sub

    <Fact>
    Public Sub ShowsOnePageAndKeepsAPageThatCancelsItsClosing()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            lPage.btnNew.PerformClick()
            lPage.txtAmount.Text = "5"
            ' With an amount typed into a new transaction, asking for the same page again is
            ' answered Cancel, and the page that was already open must stay the active child.
            UI.Answer(Sub() MainForm.OpenChildForm("frmTrans", False, Now), DialogResult.Cancel)
            Assert.Same(lPage, MainForm.ActiveMdiChild)

            ' Answering No discards that page. Exactly one child must be left, and it must be
            ' maximized.
            UI.Answer(Sub() MainForm.OpenChildForm("frmTrans", False, Now), DialogResult.No)
            Assert.True(lPage.IsDisposed)
            Assert.Equal(1, MainForm.MdiChildren.Length)
            Assert.Equal(FormWindowState.Maximized, MainForm.ActiveMdiChild.WindowState)
        End Sub)
    End Sub

End Class
