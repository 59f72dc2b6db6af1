' Loads tab-separated files of employees, leave balances, loan balances, bank details, earnings
' and deductions, and addresses into list views, then writes the listed rows to the database when
' the matching import button is pressed. Each loader calls LoadRows, then walks the shared Rows
' array from StartRow using the form-level index i. LoadRowData splits the current line into the
' shared RowData array. GetRawData runs the file dialog, calls the chosen loader, and enables the
' import button only if loading logged nothing. The import handlers read list view cells by fixed
' position and write each row's result into its last cell.
Imports HRAPI
Imports System.Data.SqlClient
Imports System.IO
Imports System.Globalization
Imports Soltara


Partial Public Class frmBulkUploader
    Inherits Form

    ''' <summary>
    ''' Fills lvwEmployees with one item per non-blank line, in the fixed 16-cell layout that
    ''' EmployeeImport and BasicEmployeeUpdate read by index. Cells 0 to 9 hold the ten required
    ''' fields, cells 10 to 14 hold the optional position, start date, end date, basic salary and
    ''' business unit, and cell 15 holds the status, which starts as Waiting. Each checked value is
    ''' passed with its one-based row number and the raw line, so any problem reaches the log that
    ''' GetRawData inspects afterwards.
    ''' </summary>
    Private Sub LoadEmployeeFile(ByVal ImportFile As String)
        Try
            Dim EmployeeNumber As String
            Dim FirstName As String
            Dim Surname As String
            Dim BirthDate As String
            Dim Gender As String
            Dim IDNo As String
            Dim LicenceNo As String
            Dim Telephone As String
            Dim Cellphone As String
            Dim Email As String
            ' LoadRows fills the shared Rows array. The loop index i is a form-level field that
            ' LoadRowData also reads to pick the current line.
            LoadRows(ImportFile)
            ' This Try wraps the whole loop. The first row that throws, for example one with fewer
            ' than ten fields, is logged by row number, and no later rows are loaded.
            Try
                For i = StartRow To Rows.GetUpperBound(0)
                    ' The optional fields are reset on every row, so a short row shows blanks
                    ' instead of the previous row's values.
                    Dim Position As String = ""
                    Dim StartDate As String = ""
                    Dim EndDate As String = ""
                    Dim Basic As String = ""
                    Dim BusinessUnit As String = ""
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        FirstName = RowData(1).Trim
                        Surname = RowData(2).Trim
                        BirthDate = RowData(3).Trim
                        Gender = RowData(4).Trim
                        IDNo = RowData(5).Trim
                        LicenceNo = RowData(6).Trim
                        Telephone = RowData(7).Trim
                        Cellphone = RowData(8).Trim
                        Email = RowData(9).Trim
                        CheckDates(BirthDate, i + 1, Rows(i))
                        ' Optional columns are read only when the split produced enough fields.
                        ' GetUpperBound gives the last index, so a row with 12 fields (upper bound
                        ' 11) gets Position and StartDate, while EndDate, Basic and BusinessUnit
                        ' stay blank.
                        If Not RowData.GetUpperBound(0) < 10 Then
                            Position = RowData(10).Trim
                            CheckPosition(Position, i + 1, Rows(i))
                        End If
                        If Not RowData.GetUpperBound(0) < 11 Then
                            StartDate = RowData(11).Trim
                            CheckDates(StartDate, i + 1, Rows(i))
                        End If
                        If Not RowData.GetUpperBound(0) < 12 Then
                            EndDate = RowData(12).Trim
                            CheckDates(EndDate, i + 1, Rows(i))
                        End If
                        If Not RowData.GetUpperBound(0) < 13 Then
                            Basic = RowData(13).Trim
                            CheckNumeric(Basic, i + 1, Rows(i))
                        End If
                        If Not RowData.GetUpperBound(0) < 14 Then
                            BusinessUnit = RowData(14).Trim
                            CheckBusinessUnit(BusinessUnit, i + 1, Rows(i))
                        End If
                        ' The cells are added in the exact order the import methods index them, so
                        ' adding, removing or reordering a cell here shifts every index used
                        ' there.
                        lstStuff = lvwEmployees.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(FirstName)
                        lstStuff.SubItems.Add(Surname)
                        lstStuff.SubItems.Add(BirthDate)
                        lstStuff.SubItems.Add(Gender)
                        lstStuff.SubItems.Add(IDNo)
                        lstStuff.SubItems.Add(LicenceNo)
                        lstStuff.SubItems.Add(Telephone)
                        lstStuff.SubItems.Add(Cellphone)
                        lstStuff.SubItems.Add(Email)
                        lstStuff.SubItems.Add(Position)
                        lstStuff.SubItems.Add(StartDate)
                        lstStuff.SubItems.Add(EndDate)
                        lstStuff.SubItems.Add(Basic)
                        lstStuff.SubItems.Add(BusinessUnit)
                        lstStuff.SubItems.Add("Waiting")
                    End If
                Next
            Catch ex As Exception
                ' i + 1 turns the zero-based array index into a one-based row number, so index 4
                ' is reported as row 5.
                LogLine(i + 1, Rows(i))
            End Try
        Catch ex As Exception
            ' The outer handler catches failures outside the row loop, such as those from
            ' LoadRows, and logs only the message.
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a three-column file of employee number, position and salary into the same lvwEmployees
    ''' layout as the full loader. Unused cells are filled with blanks so that position lands in
    ''' cell 10, salary in cell 13 and status in cell 15, where BasicEmployeeUpdate reads them. Each
    ''' employee number is looked up, and the lookup goes to the log call with the row number.
    ''' </summary>
    Private Sub LoadEmployeeFileBasic(ByVal ImportFile As String)
        Try
            Dim EmployeeNumber As String
            Dim Position As String = ""
            Dim Salary As String = ""
            LoadRows(ImportFile)
            Try
                For i = StartRow To Rows.GetUpperBound(0)
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        Position = RowData(1).Trim
                        Salary = RowData(2).Trim
                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                        CheckNumeric(Salary, i + 1, Rows(i))
                        CheckPosition(Position, i + 1, Rows(i))
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        lstStuff = lvwEmployees.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add(Position)
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add(Salary)
                        lstStuff.SubItems.Add("")
                        lstStuff.SubItems.Add("Waiting")
                    End If
                Next
            Catch ex As Exception
                LogLine(i + 1, Rows(i))
            End Try
        Catch ex As Exception
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The Basic check box chooses between updating the position and salary of existing employees
    ''' and creating full employee records from every listed row.
    ''' </summary>
    Private Sub cmdEmployeeImport_Click(sender As Object, e As EventArgs) Handles cmdEmployeeImport.Click
        If chkBasic.Checked Then
            BasicEmployeeUpdate()
        Else
            EmployeeImport()
        End If
    End Sub

    ''' <summary>
    ''' For each listed row, finds the employee by number and updates the job title when the
    ''' position text maps to a job code above 0. It also saves the basic salary when cell 13 is
    ''' above 0. An exception marks only that row Failed and the loop moves on. A row where neither
    ''' update applies is still marked Imported.
    ''' </summary>
    Private Sub BasicEmployeeUpdate()
        Dim pRecord As New CRecords
        Dim lstStuff As ListViewItem
        Dim pPosition As CJobTitles
        Dim pPayroll As New CPayroll
        StartTask()
        For Each lstStuff In lvwEmployees.Items
            Try
                Dim EmployeeNumber As String = lstStuff.SubItems(0).Text
                MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                pPosition = New CJobTitles(lstStuff.SubItems(10).Text.Trim)
                If pPosition.Jcode > 0 Then
                    pRecord.UpdatePosition(MyEmployeeDetails.CandidateID, pPosition.Jcode)
                End If
                ' The cell 13 text is converted to a number for this comparison. A blank or
                ' non-numeric salary therefore throws and the row is marked Failed, while 0 or a
                ' negative value just skips the salary save.
                If lstStuff.SubItems(13).Text.Trim > 0 Then
                    pPayroll.CandidateID = MyEmployeeDetails.CandidateID
                    pPayroll.BasicSalary = lstStuff.SubItems(13).Text.Trim
                    pPayroll.SaveBasicSalary()
                End If
                lstStuff.SubItems(15).Text = "Imported"
            Catch ex As Exception
                lstStuff.SubItems(15).Text = "Failed"
            End Try
        Next
        TaskCompleted(cmdEmployeeImport)
    End Sub
    ''' <summary>
    ''' Creates a new employee record for each listed row. It then attaches the employee number, ID
    ''' number, licence, employment history and basic salary to the CandidateID that pRecord holds
    ''' after Save. One set of objects is reused for every row. A failure in any step marks that row
    ''' Failed, and steps that ran before the failure are not undone here.
    ''' </summary>
    Private Sub EmployeeImport()
        Dim pRecord As New CRecords
        Dim lstStuff As ListViewItem
        Dim pJobTitle As CJobTitles
        Dim pSettings As New CSettings
        Dim pBusinessUnitMapping As CBusinessUnitMapping
        Dim pPayroll As New CPayroll
        Dim pEmploymentHistory As New CEmploymentHistory
        StartTask()
        For Each lstStuff In lvwEmployees.Items
            Try
                Dim BusinessUnit As String
                ' The same objects serve every row, so the ID, the job code, the birth date and the
                ' end-date flag are cleared here. The CandidateID checks further down depend on this
                ' reset.
                pRecord.CandidateID = 0
                pRecord.Jcode = 0
                pRecord.DateofBirth = Nothing
                pEmploymentHistory.CandidateID = 0
                pEmploymentHistory.EndDateKnown = False
                pRecord.Firstname = lstStuff.SubItems(1).Text.Trim
                pRecord.Surname = lstStuff.SubItems(2).Text.Trim
                Try
                    ' Provider is the invariant culture set in GetRawData. A birth date that does
                    ' not match My.Settings.DateFormat is skipped, leaving DateofBirth as Nothing
                    ' from the reset above, and the row still imports.
                    pRecord.DateofBirth = Date.ParseExact(lstStuff.SubItems(3).Text, My.Settings.DateFormat, Provider)
                Catch ex As Exception

                End Try
                ' Any value containing f in either case, such as F or female, gives Female.
                ' Everything else, including a blank, gives Male.
                If lstStuff.SubItems(4).Text.ToLower.Contains("f") Then
                    pRecord.Gender = "Female"
                Else
                    pRecord.Gender = "Male"
                End If
                ' m is tested before w, so a value containing both becomes Married. A blank or any
                ' other value becomes Single.
                If lstStuff.SubItems(7).Text.ToLower.Contains("m") Then
                    pRecord.MaritalStatus = "Married"
                ElseIf lstStuff.SubItems(7).Text.ToLower.Contains("w") Then
                    pRecord.MaritalStatus = "Widowed"
                Else
                    pRecord.MaritalStatus = "Single"
                End If
                pRecord.MobileNumber = lstStuff.SubItems(8).Text.Trim
                pRecord.Email = lstStuff.SubItems(9).Text.Trim
                ' A named business unit is resolved through the mapping. A blank cell falls back
                ' to the BusinessUnitID setting.
                If lstStuff.SubItems(14).Text.Trim.Length > 0 Then
                    BusinessUnit = lstStuff.SubItems(14).Text.Trim
                    pBusinessUnitMapping = New CBusinessUnitMapping(BusinessUnit)
                    pRecord.BusinessUnitID = pBusinessUnitMapping.BusinessUnitID
                Else
                    pRecord.BusinessUnitID = pSettings.GetSetting(CSettings.Settings.BusinessUnitID)
                End If
                If lstStuff.SubItems(10).Text.Trim.Length > 0 Then
                    pJobTitle = New CJobTitles(lstStuff.SubItems(10).Text.Trim)
                    ' A title that has no job code leaves Jcode at 0.
                    If pJobTitle.Jcode > 0 Then pRecord.Jcode = pJobTitle.Jcode
                End If
                ' The number, ID and licence calls below pass pRecord.CandidateID as it stands
                ' after Save. Each runs only when its own cell is not blank.
                pRecord.Save()
                If lstStuff.SubItems(0).Text.Trim.Length > 0 Then
                    pRecord.AddEmployeeNumber(pRecord.CandidateID, lstStuff.SubItems(0).Text.Trim)
                End If
                If lstStuff.SubItems(5).Text.Trim.Length > 0 Then
                    pRecord.SaveID(pRecord.CandidateID, lstStuff.SubItems(5).Text.Trim)
                End If
                If lstStuff.SubItems(6).Text.Trim.Length > 0 Then
                    pRecord.SaveDriversLicence(pRecord.CandidateID, lstStuff.SubItems(6).Text.Trim)
                End If
                ' Both dates share one Try. A start date that fails to parse also skips the end
                ' date, and a bad end date leaves EndDateKnown False, so the history is saved
                ' without one.
                Try
                    If lstStuff.SubItems(11).Text.Trim.Length > 0 Then
                        ' A bad start date throws before the CandidateID is set, so no history is
                        ' saved for this row.
                        pEmploymentHistory.StartDate = Date.ParseExact(lstStuff.SubItems(11).Text, My.Settings.DateFormat, Provider)
                        pEmploymentHistory.CandidateID = pRecord.CandidateID
                        pEmploymentHistory.Jcode = pRecord.Jcode
                        pEmploymentHistory.BusinessUnitID = pRecord.BusinessUnitID
                        pEmploymentHistory.EmploymentID = 0
                    End If
                    ' An end date without a start date sets EndDateKnown but leaves CandidateID at
                    ' 0, so the check below saves no history for that row.
                    If lstStuff.SubItems(12).Text.Trim.Length > 0 Then
                        pEmploymentHistory.EndDate = Date.ParseExact(lstStuff.SubItems(12).Text, My.Settings.DateFormat, Provider)
                        pEmploymentHistory.EndDateKnown = True
                    End If
                Catch ex As Exception

                End Try
                ' History is saved only when this row's start date parsed. The end-date flag then
                ' chooses between the save that includes the end date and the one that does not.
                If pEmploymentHistory.CandidateID > 0 Then
                    If pEmploymentHistory.EndDateKnown Then
                        pEmploymentHistory.SaveWithEndDate()
                    Else
                        pEmploymentHistory.Save()
                    End If
                End If
                ' IsNumeric guards the numeric comparison, so a blank or non-numeric salary is
                ' skipped instead of failing the row. 0 and negative values are skipped too: 2500
                ' is saved, while abc and 0 are not.
                If IsNumeric(lstStuff.SubItems(13).Text.Trim) Then
                    If lstStuff.SubItems(13).Text.Trim > 0 Then
                        pPayroll.CandidateID = pRecord.CandidateID
                        pPayroll.BasicSalary = lstStuff.SubItems(13).Text.Trim
                        pPayroll.SaveBasicSalary()
                    End If
                End If
                ' Imported means every step ran without throwing. A skipped optional field does
                ' not change the status.
                lstStuff.SubItems(15).Text = "Imported"
            Catch ex As Exception
                lstStuff.SubItems(15).Text = "Failed"
            End Try
        Next
        TaskCompleted(cmdEmployeeImport)
    End Sub
    ''' <summary>
    ''' Loads employee number, leave type and days into lvwLeaveBalances, with the CandidateID found
    ''' for the number in cell 3 and the status in cell 4. Non-numeric days, and leave types for
    ''' which GetLeaveTypeID returns 0, are logged with the row number, which keeps the Import
    ''' button disabled. Each row has its own Try, so a bad row is logged and loading continues with
    ''' the next one.
    ''' </summary>
    Private Sub LoadBalancesFile(ByVal ImportFile As String)
        Try
            Dim pLeaveType As New CLeaveType
            Dim EmployeeNumber As String
            Dim LeaveType As String
            Dim DaysOff As String
            LoadRows(ImportFile)
            For i = StartRow To Rows.GetUpperBound(0)
                Try
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        LeaveType = RowData(1).Trim
                        DaysOff = RowData(2).Trim
                        ' MyEmployeeDetails is a form-level field. It is set to Nothing after the
                        ' row in both the normal and the failure path, so it never holds a lookup
                        ' past its own row.
                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                        lstStuff = lvwLeaveBalances.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(LeaveType)
                        lstStuff.SubItems.Add(DaysOff)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        If Not IsNumeric(DaysOff) Then
                            LogLine(i + 1, Rows(i))
                        End If
                        If pLeaveType.GetLeaveTypeID(LeaveType) = 0 Then
                            LogLine(i + 1, "Check Leave Type")
                        End If
                        MyEmployeeDetails = Nothing
                    End If
                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))
                End Try
            Next
            ' The CandidateID and result columns are sized to 100 and 60 pixels once all rows are
            ' in.
            LBCandidateID.Width = 100
            LBResult.Width = 60
        Catch ex As Exception
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads employee number, monthly repayment and balance into lvwLoanBalances, with the
    ''' CandidateID in cell 3 and the status in cell 4. Each of the two amounts is checked on its
    ''' own, so a row where both are non-numeric is logged twice.
    ''' </summary>
    Private Sub LoadLoanBalancesFile(ByVal ImportFile As String)
        Try
            Dim EmployeeNumber As String
            Dim MonthlyRepayment As String
            Dim Balance As String
            LoadRows(ImportFile)
            For i = StartRow To Rows.GetUpperBound(0)
                Try
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        MonthlyRepayment = RowData(1).Trim
                        Balance = RowData(2).Trim
                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                        lstStuff = lvwLoanBalances.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(MonthlyRepayment)
                        lstStuff.SubItems.Add(Balance)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        If Not IsNumeric(MonthlyRepayment) Then
                            LogLine(i + 1, Rows(i))
                        End If
                        If Not IsNumeric(Balance) Then
                            LogLine(i + 1, Rows(i))
                        End If
                        MyEmployeeDetails = Nothing
                    End If
                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))
                End Try
            Next
            LCandidateID.Width = 100
            LResult.Width = 60
        Catch ex As Exception
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the line at the shared index i on tabs into RowData, strips every double quote from
    ''' each field, trims it, then moves the progress bar to i. Because it reads i rather than
    ''' taking a parameter, callers must set the form-level i first. A field written with
    ''' surrounding quotes, such as "E01", becomes E01, and quotes inside a value are removed as
    ''' well.
    ''' </summary>
    Private Sub LoadRowData()
        Dim FieldIndex As Integer
        RowData = Rows(i).Trim.Split(vbTab)
        For FieldIndex = 0 To RowData.GetUpperBound(0)
            RowData(FieldIndex) = RowData(FieldIndex).Replace("""", "")
            RowData(FieldIndex) = RowData(FieldIndex).Trim
        Next
        LoadProgressBar.Value = i
    End Sub

    ''' <summary>
    ''' Loads employee number, bank, branch code and account number, plus an optional tax number and
    ''' basic salary, into lvwBankDetails, with the CandidateID in cell 6 and the status in cell 7.
    ''' Only the salary is checked as a number, and the bank, branch and account values are shown as
    ''' read.
    ''' </summary>
    Private Sub LoadBankDetails(ByVal ImportFile As String)
        Try
            Dim EmployeeNumber As String
            Dim Bank As String
            Dim BranchCode As String
            Dim AccountNumber As String
            Dim TaxNumber As String = ""
            Dim BasicSalary As String = ""
            LoadRows(ImportFile)
            For i = StartRow To Rows.GetUpperBound(0)
                Try
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        Bank = RowData(1).Trim
                        BranchCode = RowData(2).Trim
                        AccountNumber = RowData(3).Trim
                        ' TaxNumber is assigned in both branches because it is declared outside
                        ' the loop and would otherwise keep the previous row's value.
                        If Not RowData.GetUpperBound(0) < 4 Then
                            TaxNumber = RowData(4).Trim
                        Else
                            TaxNumber = ""
                        End If
                        If Not RowData.GetUpperBound(0) < 5 Then
                            BasicSalary = RowData(5).Trim
                        Else
                            ' A missing basic salary becomes 0 so that the numeric check below
                            ' passes. A missing tax number stays blank.
                            BasicSalary = "0"
                        End If
                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                        lstStuff = lvwBankDetails.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(Bank)
                        lstStuff.SubItems.Add(BranchCode)
                        lstStuff.SubItems.Add(AccountNumber)
                        lstStuff.SubItems.Add(TaxNumber)
                        lstStuff.SubItems.Add(BasicSalary)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        CheckNumeric(BasicSalary, i + 1, Rows(i))
                        MyEmployeeDetails = Nothing
                    End If
                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))
                End Try
            Next
            BCandidateID.Width = 100
            BResult.Width = 60
        Catch ex As Exception
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads employee number, code and amount into lvwEarningsDeductions, with the CandidateID in
    ''' cell 3 and the status in cell 4. Only the amount is checked as a number, and the code is
    ''' shown as read.
    ''' </summary>
    Private Sub LoadEarningsDeductions(ByVal ImportFile As String)
        Try
            Dim Code As String
            Dim EmployeeNumber As String
            Dim Amount As String
            LoadRows(ImportFile)
            For i = StartRow To Rows.GetUpperBound(0)
                Try
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        Code = RowData(1).Trim
                        Amount = RowData(2).Trim
                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                        lstStuff = lvwEarningsDeductions.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(Code)
                        lstStuff.SubItems.Add(Amount)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")
                        CheckNumeric(Amount, i + 1, Rows(i))
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        MyEmployeeDetails = Nothing
                    End If
                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))
                End Try
            Next
            BDCandidateID.Width = 100
            BDResult.Width = 60
        Catch ex As Exception
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads employee number and a single address field into lvwAddresses, with the CandidateID in
    ''' cell 2 and the status in cell 3. The address itself is not checked, so only the employee log
    ''' call or a row that throws can keep the Import button disabled.
    ''' </summary>
    Private Sub LoadAddressFile(ByVal ImportFile As String)
        Try
            Dim EmployeeNumber As String
            Dim Address As String
            LoadRows(ImportFile)
            For i = StartRow To Rows.GetUpperBound(0)
                Try
                    If Rows(i).Trim.Length > 0 Then
                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        Address = RowData(1).Trim
                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)
                        lstStuff = lvwAddresses.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(Address)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        MyEmployeeDetails = Nothing
                    End If
                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))
                End Try
            Next
            ACandidateID.Width = 100
            AResult.Width = 60
        Catch ex As Exception
            LogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each browse button passes its own loader and its own Import button to GetRawData.
    ''' </summary>
    Private Sub cmdBrowseBalances_Click(sender As Object, e As EventArgs) Handles cmdBrowseBalances.Click
        GetRawData(AddressOf LoadBalancesFile, cmdImportBalances)
    End Sub

    Private Sub cmdBrowseAddress_Click(sender As Object, e As EventArgs) Handles cmdBrowseAddress.Click
        GetRawData(AddressOf LoadAddressFile, cmdImportAddress)
    End Sub

    ''' <summary>
    ''' Clears all lists and the log through SelectFile, then runs the given loader on the chosen
    ''' file. Provider is set to the invariant culture here, and EmployeeImport uses it for every
    ''' ParseExact call. If the dialog is cancelled or the path does not exist, the button is
    ''' disabled and nothing is loaded, but the lists have already been cleared.
    ''' </summary>
    Private Sub GetRawData(ByVal FileInputFunction As FileInputDelegate, ByRef ImportButton As Button)
        SelectFile()
        If File.Exists(OpenBox.FileName) Then
            Provider = CultureInfo.InvariantCulture
            lblPath.Text = OpenBox.FileName
            FileInputFunction.Invoke(OpenBox.FileName)
            ' Trimming first means a log that holds only whitespace still counts as empty.
            txtLog.Text = txtLog.Text.Trim
            ' Anything logged by the loader disables the Import button. It is enabled only when
            ' the load wrote nothing to the log.
            ImportButton.Enabled = txtLog.Text.Length = 0
        Else
            ImportButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes each listed leave balance through the proc_update_leave_balance stored procedure,
    ''' resolving the employee number and leave type again at import time rather than using the
    ''' CandidateID shown in the list. Rows whose employee is not found keep Waiting. A leave type
    ''' with no ID logs Check Leave Type and also leaves the row Waiting.
    ''' </summary>
    Private Sub cmdImportBalances_Click(sender As Object, e As EventArgs) Handles cmdImportBalances.Click
        Dim pSQL As New CSQL
        Dim pLeaveType As New CLeaveType
        Dim pMyEmployee As CEmployeeDetails
        Dim lstStuff As ListViewItem
        Dim EmployeeNumber As String
        Dim LeaveType As String
        Dim Days As Double
        Dim LeaveID As Integer
        Dim pCommand As SqlCommand
        StartTask()
        For Each lstStuff In lvwLeaveBalances.Items
            Try
                ' OpenConnection is called on the same CSQL object for every row, before the
                ' command uses MyDBConnection.
                pSQL.OpenConnection()
                EmployeeNumber = lstStuff.SubItems(0).Text
                LeaveType = lstStuff.SubItems(1).Text
                ' Days is a Double, so a non-numeric cell throws on this conversion, and the row
                ' is marked Failed with the message logged.
                Days = lstStuff.SubItems(2).Text
                LeaveID = pLeaveType.GetLeaveTypeID(LeaveType)
                pMyEmployee = New CEmployeeDetails(EmployeeNumber)
                If pMyEmployee.CandidateID > 0 Then
                    If LeaveID > 0 Then
                        pCommand = New SqlCommand
                        With pCommand
                            ' A CommandTimeout of 0 lets the procedure run without a time limit.
                            .CommandTimeout = 0
                            .CommandText = "proc_update_leave_balance"
                            .CommandType = CommandType.StoredProcedure
                            .Connection = pSQL.MyDBConnection
                            .Parameters.AddWithValue("@CandidateID", pMyEmployee.CandidateID)
                            .Parameters.AddWithValue("@LeaveID", LeaveID)
                            .Parameters.AddWithValue("@Balance", Days)
                            .ExecuteNonQuery()
                        End With
                        pCommand.Dispose()
                        pCommand = Nothing
                        lstStuff.SubItems(4).Text = "Imported"
                    Else
                        LogLine("Check Leave Type")
                    End If
                End If
            Catch ex As Exception
                lstStuff.SubItems(4).Text = "Failed"
                LogLine(ex.Message)
            End Try
        Next
        TaskCompleted(cmdImportBalances)
    End Sub

    ''' <summary>
    ''' Saves each address through proc_save_Address for employees found by number. A row with an
    ''' unknown employee or an empty address keeps Waiting. A failure marks the row Failed without
    ''' logging, unlike the leave balance import.
    ''' </summary>
    Private Sub cmdImportAddress_Click(sender As Object, e As EventArgs) Handles cmdImportAddress.Click
        Dim pSQL As New CSQL
        Dim pMyEmployee As CEmployeeDetails
        Dim lstStuff As ListViewItem
        Dim EmployeeNumber As String
        Dim Address As String
        Dim pCommand As SqlCommand
        StartTask()
        For Each lstStuff In lvwAddresses.Items
            Try
                pSQL.OpenConnection()
                EmployeeNumber = lstStuff.SubItems(0).Text
                Address = lstStuff.SubItems(1).Text
                pMyEmployee = New CEmployeeDetails(EmployeeNumber)
                If pMyEmployee.CandidateID > 0 Then
                    If Address.Length > 0 Then
                        pCommand = New SqlCommand
                        With pCommand
                            .CommandTimeout = 0
                            .CommandText = "proc_save_Address"
                            .CommandType = CommandType.StoredProcedure
                            .Connection = pSQL.MyDBConnection
                            .Parameters.AddWithValue("@CandidateID", pMyEmployee.CandidateID)
                            .Parameters.AddWithValue("@Address", Address)
                            .ExecuteNonQuery()
                        End With
                        pCommand.Dispose()
                        pCommand = Nothing
                        lstStuff.SubItems(3).Text = "Imported"
                    End If
                End If
            Catch ex As Exception
                lstStuff.SubItems(3).Text = "Failed"
            End Try
        Next
        TaskCompleted(cmdImportAddress)
    End Sub

    ''' <summary>
    ''' Updates the loan balance and monthly repayment of each found employee through CLoans.
    ''' Unknown employees keep Waiting.
    ''' </summary>
    Private Sub cmdImportLoanBalances_Click(sender As Object, e As EventArgs) Handles cmdImportLoanBalances.Click
        Dim pLoans As New CLoans
        Dim pMyEmployee As CEmployeeDetails
        Dim lstStuff As ListViewItem
        Dim EmployeeNumber As String
        Dim Balance As String
        Dim MonthlyRepayment As String
        StartTask()
        For Each lstStuff In lvwLoanBalances.Items
            Try
                EmployeeNumber = lstStuff.SubItems(0).Text
                MonthlyRepayment = lstStuff.SubItems(1).Text
                Balance = lstStuff.SubItems(2).Text
                ' Non-numeric amounts are replaced with 0 before the call, so a balance of n/a is
                ' sent as 0 rather than failing the row.
                If Not IsNumeric(MonthlyRepayment) Then MonthlyRepayment = "0"
                If Not IsNumeric(Balance) Then Balance = "0"
                pMyEmployee = New CEmployeeDetails(EmployeeNumber)
                If pMyEmployee.CandidateID > 0 Then
                    pLoans.UpdateBalanceAndMonthRepayment(pMyEmployee.CandidateID, Balance, MonthlyRepayment)
                    lstStuff.SubItems(4).Text = "Imported"
                End If
            Catch ex As Exception
                lstStuff.SubItems(4).Text = "Failed"
            End Try
        Next
        TaskCompleted(cmdImportLoanBalances)
    End Sub

    Private Sub cmdBrowseLoanBalances_Click(sender As Object, e As EventArgs) Handles cmdBrowseLoanBalances.Click
        GetRawData(AddressOf LoadLoanBalancesFile, cmdImportLoanBalances)
    End Sub

    ''' <summary>
    ''' Shows the open dialog and clears the log and all ten list views whatever the dialog result,
    ''' so loading a file of one kind also empties the lists of every other kind.
    ''' </summary>
    Private Sub SelectFile()
        OpenBox.ShowDialog()
        txtLog.Text = ""
        lvwLeaveInfo.Items.Clear()
        lvwLoanSchedule.Items.Clear()
        lvwEmails.Items.Clear()
        lvwEmployees.Items.Clear()
        lvwLeaveBalances.Items.Clear()
        lvwLoanBalances.Items.Clear()
        lvwAddresses.Items.Clear()
        lvwStartDates.Items.Clear()
        lvwEarningsDeductions.Items.Clear()
        lvwBankDetails.Items.Clear()
    End Sub

    ''' <summary>
    ''' EmployeeImport reads My.Settings.DateFormat on each parse, so the saved format applies from
    ''' the next import run.
    ''' </summary>
    Private Sub mnuSaveSettings_Click(sender As Object, e As EventArgs) Handles mnuSaveSettings.Click
        SetDateFormat()
        MyInterface.TaskCompleted()
    End Sub
    ''' <summary>
    ''' My.Settings.Save persists the user-scoped setting so the format is kept for later sessions.
    ''' </summary>
    Private Sub SetDateFormat()
        My.Settings.DateFormat = txtDateFormatDate.Text.Trim
        My.Settings.Save()
    End Sub
End Class
