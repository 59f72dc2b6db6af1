' Handles browsing and importing three kinds of payroll data (earnings or deductions, bank details
' and loan schedules), plus several list display toggles. Each browse button passes a loader
' method and its matching import button to GetRawData. The import handlers walk the filled
' ListView, save each row through a business object and write "Imported" or "Failed" into that
' row's status column. Each import run sits between StartTask and TaskCompleted. LoadLoanSchedule
' relies on shared form state (Rows, StartRow, RowData, MyEmployeeDetails, lstStuff), so LoadRows
' must run before the per-row LoadRowData calls.
Imports System.Globalization
Imports HRAPI

Partial Class frmBulkUploader
    Inherits System.Windows.Forms.Form

    Private Sub cmdBrowseEarningsDeductions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseEarningsDeductions.Click
        ' The loader is passed as a delegate together with the import button that will later
        ' process the rows it lists.
        GetRawData(AddressOf LoadEarningsDeductions, cmdImportEarningsDeductions)
    End Sub

    Private Sub cmdImportEarningsDeductions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportEarningsDeductions.Click
        Dim lstStuff As ListViewItem
        Dim EmployeeNumber As String
        ' Both objects are created once and reused for every row; each row overwrites Code, the
        ' amount and EmployeeNumber before Save, so no field is left over from an earlier row.
        Dim MyDeduction As New CImportDeductions
        Dim MyEarning As New CImportEarnings
        Dim MyEmployee As CEmployeeDetails

        StartTask()

        For Each lstStuff In lvwEarningsDeductions.Items
            Try
                'break down each item
                EmployeeNumber = lstStuff.SubItems(0).Text.Trim
                MyEmployee = New CEmployeeDetails(EmployeeNumber)
                ' Rows whose employee lookup gives a CandidateID of 0 or less are skipped, and
                ' their status cell (column 4) is left as it was.
                If MyEmployee.CandidateID > 0 Then
                    ' One option button decides for the whole list whether rows are earnings or
                    ' deductions; columns 1 and 2 feed Code and the amount in either case.
                    If optEarnings.Checked = True Then
                        MyEarning.Code = lstStuff.SubItems(1).Text.Trim
                        MyEarning.Earning = lstStuff.SubItems(2).Text.Trim
                        MyEarning.EmployeeNumber = EmployeeNumber
                        MyEarning.Save()
                    Else
                        MyDeduction.Code = lstStuff.SubItems(1).Text.Trim
                        MyDeduction.Deduction = lstStuff.SubItems(2).Text.Trim
                        MyDeduction.EmployeeNumber = EmployeeNumber
                        MyDeduction.Save()
                    End If
                    lstStuff.SubItems(4).Text = "Imported"
                End If
            Catch ex As Exception
                ' Any exception from the lookup, the assignments or Save marks only this row
                ' Failed, and the loop moves on to the next row.
                lstStuff.SubItems(4).Text = "Failed"
            End Try

        Next

        TaskCompleted(cmdImportEarningsDeductions)

    End Sub

    Private Sub mnuExternalPayrollDashboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExternalPayrollDashboard.Click
        Dim frmDashboard As New frmExternalPayrollDashboard

        MyInterface.ShowMyForm(frmDashboard)

    End Sub

    Private Sub cmdImportBankDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportBankDetails.Click
        Dim EmployeeNumber As String
        Dim MyPayroll As CPayroll
        Dim lstStuff As ListViewItem
        Dim CandidateID As String

        StartTask()
        ' Bank detail columns are 0 employee number, 1 bank, 2 branch code, 3 account number, 4
        ' tax number, 5 basic salary, 6 candidate ID and 7 status.
        For Each lstStuff In lvwBankDetails.Items
            Try
                'break down each item
                EmployeeNumber = lstStuff.SubItems(0).Text

                CandidateID = lstStuff.SubItems(6).Text
                ' The looked-up CandidateID is text compared to a number, so non-numeric text throws
                ' and the row is marked Failed. Rows whose CandidateID is 0 or less are skipped and
                ' their status cell is left unchanged.
                If CandidateID > 0 Then


                    MyPayroll = New CPayroll(EmployeeNumber)
                    With MyPayroll
                        .Bank = lstStuff.SubItems(1).Text.Trim
                        .BranchCode = lstStuff.SubItems(2).Text.Trim
                        .AccountNumber = lstStuff.SubItems(3).Text.Trim
                        ' A blank tax number cell leaves TaxNumber as CPayroll loaded it rather
                        ' than clearing it.
                        If lstStuff.SubItems(4).Text.Trim.Length > 0 Then .TaxNumber = lstStuff.SubItems(4).Text.Trim
                        .BasicSalary = lstStuff.SubItems(5).Text.Trim
                        ' The salary is saved separately and only when positive, and this happens
                        ' before the general Save; a zero salary skips only the salary save.
                        If .BasicSalary > 0 Then .SaveBasicSalary()
                        .Save()
                    End With
                    lstStuff.SubItems(7).Text = "Imported"
                End If
            Catch ex As Exception
                lstStuff.SubItems(7).Text = "Failed"
            End Try
        Next

        TaskCompleted(cmdImportBankDetails)

    End Sub

    Private Sub cmdBrowseBankDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseBankDetails.Click

        GetRawData(AddressOf LoadBankDetails, cmdImportBankDetails)

    End Sub


    ''' <summary>
    ''' Turning the option on or off calls the matching routine; a failure is logged and the
    ''' checkbox keeps its new state.
    ''' </summary>
    Private Sub chkEnableNotifications_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableNotifications.CheckedChanged
        Try
            If chkEnableNotifications.Checked = True Then
                EnableNotifications()
            Else
                DisableNotifications()
            End If
        Catch ex As Exception
            Errors.Log(ex, False)
        End Try
    End Sub

    Private Sub lblPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPath.Click
        Try
            Dim MyFile As New CFileOperations

            MyFile.View(lblPath.Text)
        Catch ex As Exception
            Errors.Log(ex, False)
        End Try
    End Sub

    Private Sub cmdBrowseLoanSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseLoanSchedule.Click
        GetRawData(AddressOf LoadLoanSchedule, cmdImportLoanSchedule)
    End Sub

    ''' <summary>
    ''' Fills lvwLoanSchedule with columns 0 to 9 from the file, then the candidate ID (10), the
    ''' loan type ID (11) and a status (12), in the order cmdImportLoanSchedule reads them. Row
    ''' numbers in log messages are i + 1.
    ''' </summary>
    Private Sub LoadLoanSchedule(ByVal ImportFile As String)
        Dim LoanTypeID As String

        Try
            ' A single CLoans instance serves the loan type lookups for every row.
            Dim MyLoan As New CLoans

            'load the file
            LoadRows(ImportFile)
            'loop
            For i = StartRow To Rows.GetUpperBound(0)
                Try
                    ' Whitespace-only lines are skipped, with no list item and no log entry.
                    If Rows(i).Trim.Length > 0 Then

                        LoadRowData()
                        Dim EmployeeNumber As String = RowData(0).Trim
                        Dim LoanType As String = RowData(1).Trim
                        Dim Amount As String = RowData(2).Trim
                        Dim ApplicationDate As String = RowData(3).Trim
                        Dim Instalment As String = RowData(4).Trim
                        Dim InterestTotal As String = RowData(5).Trim
                        Dim InterestMonthly As String = RowData(6).Trim
                        Dim PaymentsMade As String = RowData(7).Trim
                        Dim LoanBalance As String = RowData(8).Trim
                        Dim InstalmentsRemaining As String
                        ' The tenth field is optional. A row with nine fields has upper bound 8,
                        ' so InstalmentsRemaining becomes "0" rather than failing.
                        If RowData.GetUpperBound(0) > 8 Then
                            InstalmentsRemaining = RowData(9).Trim
                        Else
                            InstalmentsRemaining = "0"
                        End If

                        'get the loan type id
                        LoanTypeID = MyLoan.GetLoanTypeID(LoanType)

                        'test and load the emp details
                        If MyEmployeeDetails Is Nothing OrElse MyEmployeeDetails.EmployeeNumber <> EmployeeNumber Then MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)


                        ' lstStuff is form-level here. MyEmployeeDetails is reloaded only when the
                        ' employee number changes, so consecutive rows for one employee share a
                        ' lookup. The item is added before any validation, so a row that fails a
                        ' check is still listed.
                        lstStuff = lvwLoanSchedule.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(LoanType)
                        lstStuff.SubItems.Add(Amount)
                        lstStuff.SubItems.Add(ApplicationDate)
                        lstStuff.SubItems.Add(Instalment)
                        lstStuff.SubItems.Add(InterestTotal)
                        lstStuff.SubItems.Add(InterestMonthly)
                        lstStuff.SubItems.Add(PaymentsMade)
                        lstStuff.SubItems.Add(LoanBalance)
                        lstStuff.SubItems.Add(InstalmentsRemaining)

                        'and add emp ref
                        lstStuff.SubItems.Add(CStr(MyEmployeeDetails.CandidateID))

                        'add in the loan type
                        lstStuff.SubItems.Add(LoanTypeID)
                        ' Rows start as "Waiting", and keep that status if the import later skips
                        ' them.
                        lstStuff.SubItems.Add("Waiting")

                        ' The checks that follow only report problems against the row number and
                        ' raw text; they do not remove the item.
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))
                        CheckDates(ApplicationDate, i + 1, Rows(i))

                        CheckNumeric(Amount, i + 1, Rows(i))
                        CheckNumeric(Instalment, i + 1, Rows(i))
                        CheckNumeric(Instalment, i + 1, Rows(i))
                        CheckNumeric(InterestTotal, i + 1, Rows(i))
                        CheckNumeric(InterestMonthly, i + 1, Rows(i))
                        CheckNumeric(PaymentsMade, i + 1, Rows(i))
                        CheckNumeric(LoanBalance, i + 1, Rows(i))
                        CheckNumeric(InstalmentsRemaining, i + 1, Rows(i))
                        CheckLoanType(LoanTypeID, i + 1, Rows(i))

                    End If
                Catch ex As Exception
                    ' A row that throws, for example one with fewer than nine fields so RowData(8)
                    ' is out of range, is logged by number and raw text, and loading continues.
                    LogLine(i + 1, Rows(i))
                End Try
            Next

            'fix width
            LSCandidateID.Width = 100
            ' The ID and result columns get fixed widths once all rows are loaded.
            LSLoanTypeID.Width = 100
            LSResult.Width = 70
        Catch ex As Exception
            ' A failure outside the row loop, such as in LoadRows, logs only the exception
            ' message.
            LogLine(ex.Message)
        End Try
    End Sub

    Private Sub cmdImportLoanSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportLoanSchedule.Click
        ' A fresh CLoanUpload is created per row so that no value carries over from the previous
        ' row.
        Dim MyLoan As New CLoanUpload
        Dim lstStuff As ListViewItem

        StartTask()

        'loop the items
        For Each lstStuff In lvwLoanSchedule.Items
            Try
                'clear it out
                MyLoan = New CLoanUpload
                'set the vals
                MyLoan.CandidateID = CInt(lstStuff.SubItems(10).Text)
                MyLoan.LoanTypeID = CInt(lstStuff.SubItems(11).Text)
                MyLoan.Amount = CDbl(lstStuff.SubItems(2).Text)
                ' The date must match My.Settings.DateFormat exactly, and the numbers go through
                ' CDbl and CInt; a cell that does not convert throws, and the row is marked
                ' Failed.
                MyLoan.ApplicationDate = DateTime.ParseExact(lstStuff.SubItems(3).Text, My.Settings.DateFormat, Provider)
                MyLoan.Instalment = CDbl(lstStuff.SubItems(4).Text.Trim)
                MyLoan.TotalInterest = CDbl(lstStuff.SubItems(5).Text.Trim)
                MyLoan.MonthlyInterest = CDbl(lstStuff.SubItems(6).Text.Trim)
                MyLoan.PaymentsMade = CDbl(lstStuff.SubItems(7).Text.Trim)
                MyLoan.LoanBalance = CDbl(lstStuff.SubItems(8).Text.Trim)
                MyLoan.MonthlyInstalmentsLeft = CInt(lstStuff.SubItems(9).Text.Trim)
                'and save
                If MyLoan.CandidateID > 0 And MyLoan.LoanTypeID > 0 Then
                    ' Rows with a candidate ID or loan type ID of 0 or less are neither saved nor
                    ' relabelled, so they stay "Waiting".
                    MyLoan.Save()
                    lstStuff.SubItems(12).Text = "Imported"
                End If
            Catch ex As Exception
                lstStuff.SubItems(12).Text = "Failed"
            End Try
        Next

        TaskCompleted(cmdImportLoanSchedule)

    End Sub

    Private Sub chkStartDateEndDateCombined_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkStartDateEndDateCombined.CheckedChanged
        If chkStartDateEndDateCombined.Checked = True Then
            ' Combined mode hides the fourth leave column by setting its width to zero instead of
            ' removing it.
            lvwLeaveInfo.Columns(3).Width = 0
        Else
            lvwLeaveInfo.Columns(3).Width = 100
        End If
    End Sub


    ''' <summary>
    ''' Changing chkStartDateEndDateCombined.Checked here raises that box's own handler, so this
    ''' method sets column 3's width after that change.
    ''' </summary>
    Private Sub chkPeriod_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkPeriod.CheckedChanged
        If chkPeriod.Checked = True Then
            lvwLeaveInfo.Columns(2).Text = "Period"
            ' Period mode clears and disables the combined option, because column 3 is hidden
            ' here, after the combined handler has run.
            chkStartDateEndDateCombined.Checked = False
            chkStartDateEndDateCombined.Enabled = False
            lvwLeaveInfo.Columns(3).Width = 0
            ' Period mode also presets the leave date format to "d/M/yyyy".
            txtDateFormatDate.Text = "d/M/yyyy"
        Else
            lvwLeaveInfo.Columns(3).Width = 100
            lvwLeaveInfo.Columns(2).Text = "Start Date"
            ' Unchecking period mode always resets the combined option to off and re-enables it,
            ' with column 3 back at width 100.
            chkStartDateEndDateCombined.Checked = False
            chkStartDateEndDateCombined.Enabled = True
        End If
    End Sub

    Private Sub chkBasic_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkBasic.CheckedChanged
        If chkBasic.Checked = True Then
            ' Basic mode hides a fixed set of employee columns (1 to 9, 11, 12 and 14) by zero
            ' width; columns 0, 10 and 13 stay visible.
            SetColWidth(0)
        Else
            SetColWidth(90)
        End If
    End Sub

    Private Sub SetColWidth(Width As Integer)
        lvwEmployees.Columns(1).Width = Width
        lvwEmployees.Columns(2).Width = Width
        lvwEmployees.Columns(3).Width = Width
        lvwEmployees.Columns(4).Width = Width
        lvwEmployees.Columns(5).Width = Width
        lvwEmployees.Columns(6).Width = Width
        lvwEmployees.Columns(7).Width = Width
        lvwEmployees.Columns(8).Width = Width
        lvwEmployees.Columns(9).Width = Width
        lvwEmployees.Columns(11).Width = Width
        lvwEmployees.Columns(12).Width = Width
        lvwEmployees.Columns(14).Width = Width
    End Sub

    Private Sub Export_Click(sender As Object, e As EventArgs) Handles Export.Click
        ' The export works on whichever tab is currently selected, and the list it exports is
        ' resolved through MyInterface from that tab.
        MyInterface.ExportMyListview(TabControl1.SelectedTab)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The base Dispose sits in Finally, so it runs even if disposing the components
            ' throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
