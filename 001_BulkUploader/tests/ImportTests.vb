' Each import tab loads a file of its own through its Browse button, imports it
' with its Import button, and the rows land in the host database. Then the rules its loader checks.
' Seed: E002 (CandidateID 2) has an open employment row, a payroll row and a loan; E003 (3) has none.

Public Class ImportTests
    Inherits HostTest

    ''' <summary>
    ''' Field initializers run after HostTest's constructor, so this window opens on the fresh
    ''' database, and every helper below works through this one form.
    ''' </summary>
    Private ReadOnly Uploader As frmBulkUploader = OpenUploader()

    ''' <summary>Shows the button's tab, as a user does, and browses a file of these rows.</summary>
    Private Sub Pick(BrowseButton As Button, ParamArray Rows As String())
        ' The Browse button's parent must be a TabPage, or the cast throws.
        Uploader.TabControl1.SelectedTab = CType(BrowseButton.Parent, TabPage)
        Browse(BrowseButton, WriteFile(Rows))
    End Sub

    ''' <summary>Browses the rows, which must load without a log line, and clicks Import.</summary>
    Private Sub Import(BrowseButton As Button, ImportButton As Button, ParamArray Rows As String())
        Pick(BrowseButton, Rows)
        ' An empty log shows that every row passed the loader's checks; a file that fails leaves
        ' Import disabled instead.
        Assert.Equal("", Uploader.txtLog.Text)
        Assert.True(ImportButton.Enabled)
        ImportButton.PerformClick()
    End Sub

    ''' <summary>The Import button on the same tab as this Browse button.</summary>
    Private Function ImportButtonBeside(BrowseButton As Button) As Button
        ' Each tab page must hold exactly two buttons, Browse and Import, or Single throws.
        Return BrowseButton.Parent.Controls.OfType(Of Button).Single(Function(Other) Other IsNot BrowseButton)
    End Function

    ''' <summary>The Result column of every row.</summary>
    Private Function Status(List As ListView) As String
        ' The last subitem is taken as the Result, so "Waiting Imported" reads as first row
        ' waiting, second imported.
        Return String.Join(" ", List.Items.Cast(Of ListViewItem).Select(Function(Item) Item.SubItems(Item.SubItems.Count - 1).Text))
    End Function

    <Fact>
    Sub BasicUpdateSetsPositionAndSalary()
        ' chkBasic switches the employee tab to the three-column layout of number, position and
        ' salary; the row expected for CandidateID 3 has Jcode 2 and BasicSalary 50000.0.
        Uploader.chkBasic.Checked = True
        Import(Uploader.cmdEmployeeBrowse, Uploader.cmdEmployeeImport, "E003|Sales Manager|50000")
        Assert.Equal("Imported", Status(Uploader.lvwEmployees))
        Assert.Equal("2 50000.0", Scalar("SELECT e.Jcode || ' ' || p.BasicSalary FROM Employees e JOIN Payroll p ON p.CandidateID = e.CandidateID WHERE e.CandidateID = 3"))
    End Sub

    <Fact>
    Sub StartEndAndEngagementDatesFromOneList()
        ' 1/4/2024 is read day first, as the stored 2024-04-01 shows.
        Dim Rows As String() = {"E002|1/4/2024", "E003|1/4/2024"}
        ' A start date only for the employee without days of service.
        Import(Uploader.cmdBrowse, Uploader.cmdImport, Rows)
        ' The new row for CandidateID 3 is expected to carry Jcode 3 and BusinessUnitID 2.
        Assert.Equal("Waiting Imported", Status(Uploader.lvwStartDates))
        Assert.Equal("3 2 2024-04-01", Scalar("SELECT Jcode || ' ' || BusinessUnitID || ' ' || StartDate FROM EmploymentHistory WHERE CandidateID = 3"))
        ' The end date closes each open employment row.
        Uploader.optEndDate.Checked = True
        Import(Uploader.cmdBrowse, Uploader.cmdImport, Rows)
        Assert.Equal("Imported Imported", Status(Uploader.lvwStartDates))
        ' EmploymentID 1 is E002's seeded open row: its start date stays and 2024-04-01 is written
        ' as the end.
        Assert.Equal("2019-02-01 2024-04-01", Scalar("SELECT StartDate || ' ' || EndDate FROM EmploymentHistory WHERE EmploymentID = 1"))
        ' The row just created for E003 is closed as well, so no row is left open.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM EmploymentHistory WHERE EndDate IS NULL"))
        ' The date of engagement goes to payroll.
        Uploader.optDateOfEngagement.Checked = True
        Import(Uploader.cmdBrowse, Uploader.cmdImport, Rows)
        Assert.Equal("Imported Imported", Status(Uploader.lvwStartDates))
        ' E002 keeps its seeded salary of 45000.0; E003 had no payroll row, and its new one has no
        ' salary, which IFNULL turns into 0.0.
        Assert.Equal("2024-04-01 45000.0,2024-04-01 0.0", Scalar("SELECT group_concat(DateOfEngagement || ' ' || IFNULL(BasicSalary, 0.0)) FROM Payroll WHERE CandidateID IN (2, 3)"))
    End Sub

    ''' <summary>
    ''' The three layouts are separate start and end columns, one "start - end" column, and a
    ''' year/month period; 2024/02 gives 2024-02-29 for both dates, the last day of that leap-year
    ''' February, and the combined row has no cash column, so CashValue is 0.0.
    ''' </summary>
    <Theory>
    <InlineData("", "E002|Annual|1/3/2024|5/3/2024|5|250", "1 2024-03-01 2024-03-05 5.0 250.0")>
    <InlineData("chkStartDateEndDateCombined", "E002|Sick|1/3/2024 - 5/3/2024|5", "2 2024-03-01 2024-03-05 5.0 0.0")>
    <InlineData("chkPeriod", "E002|Annual|2024/02|3|150", "1 2024-02-29 2024-02-29 3.0 150.0")>
    Sub LeaveIsAddedAndApprovedInEachLayout(Layout As String, Row As String, Expected As String)
        ' Controls.Find with True searches nested containers, so a checkbox on any tab is found by
        ' its name.
        If Layout <> "" Then CType(Uploader.Controls.Find(Layout, True)(0), CheckBox).Checked = True
        Import(Uploader.cmdBrowseLeave, Uploader.cmdImportLeave, Row)
        Assert.Equal("Imported", Status(Uploader.lvwLeaveInfo))
        Assert.Equal(Expected, Scalar("SELECT LeaveID || ' ' || StartDate || ' ' || EndDate || ' ' || Days || ' ' || CashValue FROM LeaveApplications WHERE CandidateID = 2 AND ContactNumber = '0821110002' AND Approved = 1"))
    End Sub

    <Fact>
    Sub LoanScheduleIsSavedAfterAnotherTabsFile()
        ' This file is only loaded, never imported, and the loan schedule import that follows
        ' still succeeds.
        Pick(Uploader.cmdBrowseBankDetails, "E002|First Bank|1|2")
        ' Columns run loan type, amount, date, instalment, total interest, monthly interest,
        ' payments made, balance and instalments left; the second row omits the last one, so its
        ' stored value is 0.
        Import(Uploader.cmdBrowseLoanSchedule, Uploader.cmdImportLoanSchedule, "E003|Car Loan|5000|1/5/2024|500|100|10|0|5000|10", "E003|Staff Loan|800|2/5/2024|100|0|0|1|700")
        Assert.Equal("Imported Imported", Status(Uploader.lvwLoanSchedule))
        Assert.Equal("2 5000.0 2024-05-01 500.0 100.0 10.0 0.0 5000.0 10,1 800.0 2024-05-02 100.0 0.0 0.0 1.0 700.0 0", Scalar("SELECT group_concat(LoanTypeID || ' ' || Amount || ' ' || ApplicationDate || ' ' || Instalment || ' ' || TotalInterest || ' ' || MonthlyInterest || ' ' || PaymentsMade || ' ' || LoanBalance || ' ' || MonthlyInstalmentsLeft) FROM Loans WHERE CandidateID = 3"))
    End Sub

    <Fact>
    Sub LoanBalanceAndRepaymentAreUpdated()
        ' Columns are employee, monthly repayment and balance: 800 goes to MonthlyRepayment and
        ' 7000 to LoanBalance.
        Import(Uploader.cmdBrowseLoanBalances, Uploader.cmdImportLoanBalances, "E002|800|7000")
        Assert.Equal("Imported", Status(Uploader.lvwLoanBalances))
        Assert.Equal("7000.0 800.0", Scalar("SELECT LoanBalance || ' ' || MonthlyRepayment FROM Loans WHERE CandidateID = 2"))
    End Sub

    <Fact>
    Sub OneListIsSavedAsEarningsThenAsDeductions()
        ' 250.50 is expected back as written, so the amounts are stored as text, not reformatted
        ' as numbers.
        Dim Rows As String() = {"E002|BONUS|1500", "E003|TRAVEL|250.50"}
        Import(Uploader.cmdBrowseEarningsDeductions, Uploader.cmdImportEarningsDeductions, Rows)
        ' The option is read when Import is clicked, after the list is loaded.
        Pick(Uploader.cmdBrowseEarningsDeductions, Rows)
        Uploader.optDeductions.Checked = True
        Uploader.cmdImportEarningsDeductions.PerformClick()
        Assert.Equal("Imported Imported", Status(Uploader.lvwEarningsDeductions))
        ' Each table holds exactly these two rows, so the first import wrote only earnings and the
        ' second only deductions.
        Assert.Equal("E002 BONUS 1500,E003 TRAVEL 250.50", Scalar("SELECT group_concat(EmployeeNumber || ' ' || Code || ' ' || Earning) FROM ImportEarnings"))
        Assert.Equal("E002 BONUS 1500,E003 TRAVEL 250.50", Scalar("SELECT group_concat(EmployeeNumber || ' ' || Code || ' ' || Deduction) FROM ImportDeductions"))
    End Sub

    <Fact>
    Sub BankDetailsAndSalaryGoToPayroll()
        ' A file browsed first is replaced by the next, not imported with it.
        Pick(Uploader.cmdBrowseBankDetails, "E002|Wrong Bank|1|2")
        ' Columns run bank, branch code, account number, tax number and salary.
        Import(Uploader.cmdBrowseBankDetails, Uploader.cmdImportBankDetails, "E003|Second Bank|198765|7788|T999|52000")
        Assert.Equal("Imported", Status(Uploader.lvwBankDetails))
        Assert.Equal("Second Bank 198765 7788 T999 52000.0", Scalar("SELECT Bank || ' ' || BranchCode || ' ' || AccountNumber || ' ' || TaxNumber || ' ' || BasicSalary FROM Payroll WHERE CandidateID = 3"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM Payroll WHERE Bank = 'Wrong Bank'"))
        ' A line without tax number and salary changes the bank details and keeps the salary.
        Import(Uploader.cmdBrowseBankDetails, Uploader.cmdImportBankDetails, "E003|Third Bank|1|2")
        ' The salary from the previous import, 52000.0, stays.
        Assert.Equal("Third Bank 1 2 52000.0", Scalar("SELECT Bank || ' ' || BranchCode || ' ' || AccountNumber || ' ' || BasicSalary FROM Payroll WHERE CandidateID = 3"))
    End Sub

    ''' <summary>
    ''' In both cases a short row follows a full one in the same file; the short employee is
    ''' expected to have no history row, no salary and Jcode 0, and the short leave row 0.0 days and
    ''' cash.
    ''' </summary>
    <Theory>
    <InlineData("cmdEmployeeBrowse", "E204|Amy|Full|1/2/1990|F|1|2|Single|3|a@b.c|Sales Clerk|1/3/2020|28/2/2021|21000|Sales", "E205|Bob|Short|1/2/1991|M|4|5|Single|6|b@b.c",
                "SELECT e.Surname || ' ' || COUNT(h.CandidateID) || ' ' || IFNULL(MAX(p.BasicSalary), 0) || ' ' || e.Jcode FROM Employees e LEFT JOIN EmploymentHistory h ON h.CandidateID = e.CandidateID LEFT JOIN Payroll p ON p.CandidateID = e.CandidateID WHERE e.EmployeeNumber = 'E205'", "Short 0 0 0")>
    <InlineData("cmdBrowseLeave", "E002|Annual|1/3/2024|5/3/2024|2|250", "E003|Annual|1/3/2024|5/3/2024",
                "SELECT Days || ' ' || CashValue FROM LeaveApplications WHERE CandidateID = 3", "0.0 0.0")>
    Sub ShortRowAfterAFullRowKeepsItsOwnBlanks(BrowseButton As String, FullRow As String, ShortRow As String, SQL As String, Expected As String)
        Dim Clicked As Button = Uploader.Controls.Find(BrowseButton, True)(0)
        Import(Clicked, ImportButtonBeside(Clicked), FullRow, ShortRow)
        Assert.Equal(Expected, Scalar(SQL))
    End Sub

    <Fact>
    Sub DatesThatFailTheFormatAtImportAreNotTakenFromTheRowBefore()
        ' Both rows load under the day-first format, because 13/4/1981 and 13/3/2020 have day 13
        ' first.
        Pick(Uploader.cmdEmployeeBrowse, "E301|Ann|One|3/4/1980|F|1|2|Single|3|a@b.c|Sales Clerk|1/3/2020", "E302|Ben|Two|13/4/1981|M|4|5|Single|6|b@b.c|Sales Clerk|13/3/2020")
        Assert.Equal("", Uploader.txtLog.Text)
        ' Import reads the format box again, and the second row's dates no longer fit it.
        Uploader.txtDateFormatDate.Text = "M/d/yyyy"
        Uploader.cmdEmployeeImport.PerformClick()
        ' Under M/d/yyyy, 3/4/1980 becomes 1980-03-04 and 1/3/2020 becomes 2020-01-03; month 13
        ' fails, so E302 gets no birth date and no start, and "Two  " ends in the two empty IFNULL
        ' values.
        Assert.Equal("One 1980-03-04 2020-01-03,Two  ", Scalar("SELECT group_concat(e.Surname || ' ' || IFNULL(e.DateofBirth, '') || ' ' || IFNULL(h.StartDate, '')) FROM Employees e LEFT JOIN EmploymentHistory h ON h.CandidateID = e.CandidateID WHERE e.EmployeeNumber IN ('E301', 'E302')"))
    End Sub

    <Fact>
    Sub BadFileAfterACleanOneDisablesImport()
        Pick(Uploader.cmdBrowseLoanBalances, "E002|800|7000")
        Assert.True(Uploader.cmdImportLoanBalances.Enabled)
        ' "lots" is not a number, so the second load turns off the Import button that the clean
        ' file turned on.
        Pick(Uploader.cmdBrowseLoanBalances, "E002|800|lots")
        Assert.False(Uploader.cmdImportLoanBalances.Enabled)
    End Sub

    <Fact>
    Sub RecordCountIsTheRowsOfTheFile()
        ' Two data rows count as 2 while the header is skipped; once SkipHeaderRow is cleared, the
        ' same file counts 3.
        Pick(Uploader.cmdBrowseLoanBalances, "E002|800|7000", "E003|1|2")
        Assert.Equal("2", Uploader.lblRecords.Text)
        Uploader.SkipHeaderRow.Checked = False
        Pick(Uploader.cmdBrowseLoanBalances, "E002|800|7000", "E003|1|2")
        Assert.Equal("3", Uploader.lblRecords.Text)
    End Sub

    ''' <summary>
    ''' The logged text differs by loader: some add the bad value or a reason after the line number,
    ''' others a reason after a tab.
    ''' </summary>
    <Theory>
    <InlineData("", "cmdBrowse", "E002|31/31/2024", "31/31/2024 - Check Dates Line 3")>
    <InlineData("", "cmdBrowseLeave", "E002|Annual|5/3/2024|1/3/2024", "Check Dates Line 3")>
    <InlineData("chkPeriod", "cmdBrowseLeave", "E002|Annual|2024/13", "Line 3")>
    <InlineData("", "cmdBrowseBankDetails", "E999|First Bank|1|2", "Check Employee Number Line 3")>
    <InlineData("", "cmdBrowseEarningsDeductions", "E002|BONUS|lots", "Check Numeric Value Line 3")>
    <InlineData("", "cmdBrowseLoanBalances", "E002|800|lots", "Line 3")>
    <InlineData("chkBasic", "cmdEmployeeBrowse", "E002|Pilot|100", "Check Position Line 3")>
    <InlineData("", "cmdBrowseBalances", "E002|Holiday|5", "Line 3" & vbTab & "Check Leave Type")>
    <InlineData("", "cmdBrowseLoanSchedule", "E002|Boat Loan|5000|1/5/2024|500|0|0|0|5000", "Check Loan Type Line 3")>
    Sub BadLineIsLoggedByNumberAndKeepsImportDisabled(Layout As String, BrowseButton As String, Bad As String, Logged As String)
        If Layout <> "" Then CType(Uploader.Controls.Find(Layout, True)(0), CheckBox).Checked = True
        Dim Clicked As Button = Uploader.Controls.Find(BrowseButton, True)(0)
        ' A blank line 2, which the loaders skip, puts the bad row on line 3.
        Pick(Clicked, "", Bad)
        Assert.Contains(Logged, Uploader.txtLog.Text)
        ' The blank line must not be logged as a bad line itself.
        Assert.DoesNotContain("Line 2", Uploader.txtLog.Text)
        Assert.False(ImportButtonBeside(Clicked).Enabled)
    End Sub

End Class
