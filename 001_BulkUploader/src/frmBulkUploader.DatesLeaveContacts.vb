' Loads delimited text files of employee start or end dates, leave records and contact details
' into list views for preview, checks each row and writes problems to the log box, then writes the
' previewed rows to the HR data classes or the Employees table when an import button is pressed.
' Each browse handler passes a loader method and its import button to GetRawData. The loaders
' share form-level state: Rows and StartRow from LoadRows, plus RowData and lstStuff. Each import
' handler calls StartTask before its loop, which fixes the date format and culture that ParseExact
' uses, and calls TaskCompleted afterwards. A row's status column ends as "Imported" or "Failed",
' or stays "Waiting" when its conditions are not met.
#Region " Imports "

Imports HRAPI
Imports Soltara
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization


#End Region

Partial Public Class frmBulkUploader
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' Inside this class the field hides System.Environment. It is reloaded after every change to
    ''' the saved notification setting so that it picks up the new value.
    ''' </summary>
    Dim Environment As New CEnvironment

    Dim OpenBox As New OpenFileDialog

    ''' <summary>
    ''' Shared by the file loaders for the current row's lookup and reset to Nothing after each row,
    ''' including in the Catch, so a failed row does not keep the previous employee. The import
    ''' handlers declare locals with the same name, which hide this field.
    ''' </summary>
    Dim MyEmployeeDetails As New CEmployeeDetails

#End Region

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The start-date list view filled here feeds three imports: start date, end date and date of
    ''' engagement, chosen by the option buttons in cmdImport_Click.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        GetRawData(AddressOf LoadStartDateFile, cmdImport)

    End Sub

    ''' <summary>
    ''' Saves the setting first, then reloads Environment so the in-memory settings agree with the
    ''' saved value. DisableNotifications below follows the same order.
    ''' </summary>
    Private Sub EnableNotifications()

        Soltara.Errors.SystemTrayNotification("Enable Notifications")
        Soltara.MySettings.Save(MySettingsProperty.NotificationsEnabled, "True")
        Environment.Load()

    End Sub
    Private Sub DisableNotifications()

        Soltara.Errors.SystemTrayNotification("Disable Notifications")
        Soltara.MySettings.Save(MySettingsProperty.NotificationsEnabled, "False")
        Environment.Load()

    End Sub

    ''' <summary>
    ''' Expects the employee number in field 0 and a date in field 1. The date is only checked for
    ''' parsing here and is converted again by the import.
    ''' </summary>
    Private Sub LoadStartDateFile(ByVal ImportFile As String)

        Dim EmployeeNumber As String
        Dim StartDate As String

        LoadRows(ImportFile)

        For i = StartRow To Rows.GetUpperBound(0)

            Try

                If Rows(i).Trim.Length > 0 Then

                    LoadRowData()

                    EmployeeNumber = RowData(0).Trim
                    StartDate = RowData(1).Trim

                    ' When field 1 is blank, the last field is used instead. For example, fields
                    ' "E100", "", "x", "15/02/2021" give the start date "15/02/2021".
                    If StartDate.Trim.Length = 0 Then StartDate = RowData(RowData.GetUpperBound(0)).Trim

                    MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)

                    ' Log the row
                    lstStuff = lvwStartDates.Items.Add(EmployeeNumber)
                    lstStuff.SubItems.Add(StartDate)
                    lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                    lstStuff.SubItems.Add(MyEmployeeDetails.DaysOfService)
                    lstStuff.SubItems.Add(MyEmployeeDetails.FCode)
                    lstStuff.SubItems.Add(MyEmployeeDetails.JCode)
                    lstStuff.SubItems.Add("Waiting")

                    ' Log errors.
                    LogLine(MyEmployeeDetails, i + 1, Rows(i))

                    CheckDates(StartDate, i + 1, Rows(i))

                    MyEmployeeDetails = Nothing

                End If

            Catch ex As Exception
                ' Any failure in the row is logged as the raw line, for example a row with a
                ' single field, where reading RowData(1) throws.
                MyEmployeeDetails = Nothing
                LogLine(i + 1, Rows(i))
            End Try


        Next

        DateCandidateID.Width = 100
        DateDaysOfService.Width = 100
        DateFieldCode.Width = 100
        DateJobCode.Width = 100
        DateResult.Width = 100

    End Sub

    ''' <summary>
    ''' Handles three layouts, with combined start and end dates taking priority over the period
    ''' mode when both boxes are ticked. In every layout, field 0 is the employee number and field 1
    ''' the leave type.
    ''' </summary>
    Private Sub LoadLeaveFile(ByVal ImportFile As String)

        Try

            Dim EmployeeNumber As String

            Dim DateSplit() As String
            Dim LeaveTypeID As String

            LoadRows(ImportFile)

            For i = StartRow To Rows.GetUpperBound(0)
                ' These are reset for every row. Days and CashValue default to "0", so rows
                ' without the optional columns still hold text that CDbl can convert at import
                ' time.
                Dim StartDate As String = ""
                Dim EndDate As String = ""
                Dim Days As String = "0"
                Dim CashValue As String = "0"

                Try

                    If Rows(i).Trim.Length > 0 Then

                        LoadRowData()

                        EmployeeNumber = RowData(0).Trim
                        LeaveTypeID = RowData(1).Trim
                        If chkStartDateEndDateCombined.Checked Then

                            ' Combined mode expects "start - end" in the third field, e.g.
                            ' "01/03/2020 - 05/03/2020". If the date format itself contains "-",
                            ' the split gives more than two parts and the dates are left
                            ' empty.
                            DateSplit = RowData(2).Split("-")

                            If DateSplit.GetUpperBound(0) = 1 Then
                                StartDate = DateSplit(0).Trim
                                EndDate = DateSplit(1).Trim
                            End If


                            ' An upper bound above 2 means at least four fields, so the optional
                            ' days value exists.
                            If RowData.GetUpperBound(0) > 2 Then
                                Days = RowData(3).Trim
                                If Days.Length = 0 Then Days = "0"
                                ' A non-numeric value is logged but still stored. CDbl in
                                ' cmdImportLeave_Click then throws for that row, which marks it
                                ' "Failed".
                                If Not IsNumeric(Days) Then LogLine(i + 1, Rows(i))
                            End If

                            If RowData.GetUpperBound(0) > 3 Then
                                CashValue = RowData(4).Trim
                                If CashValue.Length = 0 Then CashValue = "0"
                                If Not IsNumeric(CashValue) Then LogLine(i + 1, Rows(i))
                            End If

                        ElseIf chkPeriod.Checked Then

                            ' Field 2 holds "year/month", and both dates become the last day of
                            ' that month. For example, "2021/02" gives DaysInMonth(2021, 2) = 28
                            ' and the date "28/2/2021". The parts are joined as written, so the
                            ' text only parses later if the configured DateFormat accepts that
                            ' shape.
                            Dim Period() As String = RowData(2).Split("/")

                            If Period.GetUpperBound(0) = 1 Then

                                Dim Year As String = Period(0).Trim
                                Dim Month As String = Period(1).Trim

                                Dim Day As String = DateTime.DaysInMonth(Year, Month).ToString

                                StartDate = Day & "/" & Month & "/" & Year
                                EndDate = StartDate

                            End If

                            If RowData.GetUpperBound(0) > 2 Then
                                Days = RowData(3).Trim
                                If Days.Length = 0 Then Days = "0"
                                If Not IsNumeric(Days) Then LogLine(i + 1, Rows(i))
                            End If

                            If RowData.GetUpperBound(0) > 3 Then
                                CashValue = RowData(4).Trim
                                If CashValue.Length = 0 Then CashValue = "0"
                                If Not IsNumeric(CashValue) Then LogLine(i + 1, Rows(i))
                            End If

                        Else

                            ' In separate mode the end date takes field 3, which moves days and
                            ' cash value to fields 4 and 5.
                            StartDate = RowData(2).Trim
                            EndDate = RowData(3).Trim

                            If RowData.GetUpperBound(0) > 3 Then
                                Days = RowData(4).Trim
                                If Days.Length = 0 Then Days = "0"
                                If Not IsNumeric(Days) Then LogLine(i + 1, Rows(i))
                            End If

                            If RowData.GetUpperBound(0) > 4 Then
                                CashValue = RowData(5).Trim
                                If CashValue.Length = 0 Then CashValue = "0"
                                If Not IsNumeric(CashValue) Then LogLine(i + 1, Rows(i))
                            End If

                        End If


                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)

                        ' Log the row
                        lstStuff = lvwLeaveInfo.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(LeaveTypeID)
                        lstStuff.SubItems.Add(StartDate)
                        lstStuff.SubItems.Add(EndDate)
                        lstStuff.SubItems.Add(Days)
                        lstStuff.SubItems.Add(CashValue)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")

                        ' Log errors.
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))

                        ' The two-date overload logs the row if either date fails to parse or the
                        ' start falls after the end.
                        CheckDates(StartDate, EndDate, i + 1, Rows(i))

                        MyEmployeeDetails = Nothing

                    End If

                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))
                End Try


            Next

            LACandidateID.Width = 100
            LAResult.Width = 60

        Catch ex As Exception
            LogLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Both dates are parsed with My.Settings.DateFormat and Provider as they stand at the time of
    ''' the call. For example, with "dd/MM/yyyy", "05/03/2020" to "01/03/2020" has SD &gt; ED and is
    ''' logged. Equal dates pass. A parse failure writes the same message through the Catch.
    ''' </summary>
    Private Sub CheckDates(ByVal StartDate As String, ByVal EndDate As String, ByVal Line As Integer, ByVal Row As String)

        Try

            Dim SD As Date = Date.ParseExact(StartDate, My.Settings.DateFormat, Provider)
            Dim ED As Date = Date.ParseExact(EndDate, My.Settings.DateFormat, Provider)

            If SD > ED Then txtLog.Text = txtLog.Text & "Check Dates Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

        Catch ex As Exception
            txtLog.Text = txtLog.Text & "Check Dates Line " & Line.ToString & vbTab & Row.Trim & vbNewLine
        End Try

    End Sub

    ''' <summary>
    ''' Only checks that the single date parses, and puts the raw date text before the message so
    ''' the bad value shows in the log.
    ''' </summary>
    Private Sub CheckDates(ByVal SDate As String, ByVal Line As Integer, ByVal Row As String)

        Try

            Dim SD As Date = Date.ParseExact(SDate, My.Settings.DateFormat, Provider)

        Catch ex As Exception
            txtLog.Text = txtLog.Text & SDate & " - Check Dates Line " & Line.ToString & vbTab & Row.Trim & vbNewLine
        End Try

    End Sub

    ''' <summary>
    ''' Logs the row when IsNumeric rejects the text, for example "12a". Exceptions are swallowed.
    ''' </summary>
    Private Sub CheckNumeric(ByVal Number As String, ByVal Line As Integer, ByVal Row As String)

        Try

            If Not IsNumeric(Number) Then txtLog.Text = txtLog.Text & "Check Numeric Value Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A mapping with BusinessUnitID 0 counts as no match. If the lookup throws, nothing is logged.
    ''' </summary>
    Private Sub CheckBusinessUnit(ByVal BusinessUnit As String, ByVal Line As Integer, ByVal Row As String)

        Try

            Dim MyParameter As New CBusinessUnitMapping(BusinessUnit)

            If MyParameter.BusinessUnitID = 0 Then txtLog.Text = txtLog.Text & "Check Business Unit Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A job title lookup that gives Jcode 0 counts as an unknown position. Errors are swallowed as
    ''' in the other checks.
    ''' </summary>
    Private Sub CheckPosition(ByVal Position As String, ByVal Line As Integer, ByVal Row As String)

        Try

            Dim MyParameter As New CJobTitles(Position)

            If MyParameter.Jcode = 0 Then txtLog.Text = txtLog.Text & "Check Position Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Non-numeric text such as "abc" and the value "0" are both logged. A positive number such as
    ''' "3" passes.
    ''' </summary>
    Private Sub CheckLoanType(ByVal LoanTypeID As String, ByVal Line As Integer, ByVal Row As String)

        Try

            If IsNumeric(LoanTypeID) Then

                If CInt(LoanTypeID) = 0 Then txtLog.Text = txtLog.Text & "Check Loan Type Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

            Else

                txtLog.Text = txtLog.Text & "Check Loan Type Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A CandidateID of 0 is treated as an employee number with no match. A Nothing argument throws
    ''' inside the Try, and that exception is swallowed.
    ''' </summary>
    Private Sub LogLine(ByRef MyEmployeeDetails As CEmployeeDetails, ByVal Line As Integer, ByVal Row As String)

        Try

            If MyEmployeeDetails.CandidateID = 0 Then txtLog.Text = txtLog.Text & "Check Employee Number Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the 1-based line number, a tab and the trimmed raw row. The loaders use this for rows
    ''' that threw or had non-numeric values.
    ''' </summary>
    Private Sub LogLine(ByVal Line As Integer, ByVal Row As String)

        Try

            txtLog.Text = txtLog.Text & "Line " & Line.ToString & vbTab & Row.Trim & vbNewLine

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Appends free text, which the loaders use for exception messages from outside their row
    ''' loops.
    ''' </summary>
    Private Sub LogLine(ByVal ErrorDescription As String)

        Try

            txtLog.Text = txtLog.Text & ErrorDescription.Trim & vbNewLine

        Catch


        End Try

    End Sub

    ''' <summary>
    ''' When neither the start nor the end option is selected, the start-date list is imported as
    ''' date of engagement. Any unhandled error goes to Soltara.Errors.Log.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        Try

            If optStart.Checked Then

                loadstartdate()

            ElseIf optEndDate.Checked Then

                loadenddate()

            Else
                ' Date Of Engagement
                LoadDateOfEngagement()

            End If


        Catch ex As Exception
            Soltara.Errors.Log(ex, Err.Number, True)
        End Try


    End Sub

    ''' <summary>
    ''' Saves a history record only for employees that exist and have DaysOfService of 0. Other rows
    ''' keep the status "Waiting". One CEmploymentHistory instance is reused for every row, with
    ''' these four properties set before each Save.
    ''' </summary>
    Private Sub loadstartdate()

        Dim MyEmploymentHistory As New CEmploymentHistory

        Dim MyEmployeeDetails As CEmployeeDetails
        Dim Detail As ListViewItem

        Dim EmployeeNumber As String
        Dim StartDate As Date

        StartTask()

        For Each Detail In lvwStartDates.Items

            Try

                EmployeeNumber = Detail.SubItems(0).Text

                ' ParseExact uses the format that StartTask has just copied from
                ' txtDateFormatDate, with the invariant culture.
                StartDate = Date.ParseExact(Detail.SubItems(1).Text, My.Settings.DateFormat, Provider)

                MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)

                If MyEmployeeDetails.DaysOfService = 0 And MyEmployeeDetails.CandidateID > 0 Then

                    With MyEmploymentHistory
                        .BusinessUnitID = MyEmployeeDetails.BusinessUnitID
                        .CandidateID = MyEmployeeDetails.CandidateID
                        .Jcode = MyEmployeeDetails.JCode
                        .StartDate = StartDate
                        .Save()

                    End With

                    Detail.SubItems(6).Text = "Imported"
                End If


            Catch ex As Exception
                Detail.SubItems(6).Text = "Failed"
            End Try

        Next

        TaskCompleted(cmdImport)

    End Sub

    ''' <summary>
    ''' Looks the employee up through CPayroll by employee number and saves the parsed date as
    ''' DateOfEngagement when CandidateID is positive.
    ''' </summary>
    Private Sub LoadDateOfEngagement()
        Dim MyPayroll As CPayroll
        Dim Detail As ListViewItem

        Dim EmployeeNumber As String
        Dim StartDate As Date

        StartTask()

        For Each Detail In lvwStartDates.Items

            Try

                EmployeeNumber = Detail.SubItems(0).Text
                StartDate = Date.ParseExact(Detail.SubItems(1).Text, My.Settings.DateFormat, Provider)

                MyPayroll = New CPayroll(EmployeeNumber)


                If MyPayroll.CandidateID > 0 Then

                    With MyPayroll
                        .DateOfEngagement = StartDate
                        .Save()

                    End With

                    Detail.SubItems(6).Text = "Imported"
                End If


            Catch ex As Exception
                Detail.SubItems(6).Text = "Failed"
            End Try

        Next

        TaskCompleted(cmdImport)

    End Sub
    ''' <summary>
    ''' Needs an existing EmploymentID. That history record is loaded, given the parsed end date and
    ''' saved through SaveWithEndDate rather than Save.
    ''' </summary>
    Private Sub loadenddate()

        Dim MyEmploymentHistory As CEmploymentHistory

        Dim MyEmployeeDetails As CEmployeeDetails
        Dim Detail As ListViewItem

        Dim EmployeeNumber As String
        Dim EndDate As Date

        StartTask()

        For Each Detail In lvwStartDates.Items

            Try

                EmployeeNumber = Detail.SubItems(0).Text

                EndDate = Date.ParseExact(Detail.SubItems(1).Text, My.Settings.DateFormat, Provider)

                MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)


                If MyEmployeeDetails.EmploymentID > 0 And MyEmployeeDetails.CandidateID > 0 Then

                    MyEmploymentHistory = New CEmploymentHistory(MyEmployeeDetails.EmploymentID)


                    With MyEmploymentHistory
                        .EndDate = EndDate
                        .SaveWithEndDate()

                    End With

                    Detail.SubItems(6).Text = "Imported"
                End If


            Catch ex As Exception
                Detail.SubItems(6).Text = "Failed"
            End Try

        Next

        TaskCompleted(cmdImport)

    End Sub

    ''' <summary>
    ''' Turns notifications back on only when the checkbox is ticked, undoing DisableNotifications
    ''' from StartTask. It then restores the cursor and leaves the import button that was passed in
    ''' disabled.
    ''' </summary>
    Private Sub TaskCompleted(ByRef ImportButton As Button)

        ' StartTask switched notifications off for the batch. This switches them back on when
        ' the user has them enabled.
        If chkEnableNotifications.Checked Then EnableNotifications()
        Cursor = Cursors.Default
        ImportButton.Enabled = False

        Soltara.MyInterface.TaskCompleted()

    End Sub

    Private Sub cmdBrowseLeave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowseLeave.Click

        GetRawData(AddressOf LoadLeaveFile, cmdImportLeave)

    End Sub


    ''' <summary>
    ''' Must run before any import loop, because it sets the date format from the text box and sets
    ''' Provider to the invariant culture, both of which ParseExact relies on. The format is
    ''' assigned to My.Settings here but not saved.
    ''' </summary>
    Private Sub StartTask()

        Cursor = Cursors.WaitCursor

        DisableNotifications()

        My.Settings.DateFormat = txtDateFormatDate.Text.Trim

        Provider = CultureInfo.InvariantCulture


    End Sub


    ''' <summary>
    ''' For each row, parses the dates and numbers and looks up the employee. When the employee
    ''' exists, it resolves the leave type text to an ID through one shared CLeaveType and uses the
    ''' employee's mobile number as the contact number. It then calls Add(False) and Approve with
    ''' the LeaveApplicationID as it stands after Add.
    ''' </summary>
    Private Sub cmdImportLeave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportLeave.Click

        Dim MyLeaveApplication As CLeaveApplications

        Dim MyEmployeeDetails As CEmployeeDetails
        Dim Detail As ListViewItem

        Dim EmployeeNumber As String
        Dim StartDate, EndDate As Date
        Dim LeaveType As String
        Dim Days, Cashvalue As Double

        Dim MyLeaveType As New CLeaveType

        StartTask()

        For Each Detail In lvwLeaveInfo.Items

            Try

                EmployeeNumber = Detail.SubItems(0).Text
                LeaveType = Detail.SubItems(1).Text

                StartDate = Date.ParseExact(Detail.SubItems(2).Text, My.Settings.DateFormat, Provider)
                EndDate = Date.ParseExact(Detail.SubItems(3).Text, My.Settings.DateFormat, Provider)

                ' The loader defaults these columns to "0", so only values that are present but
                ' non-numeric make CDbl throw and mark the row "Failed".
                Days = CDbl(Detail.SubItems(4).Text)
                Cashvalue = CDbl(Detail.SubItems(5).Text)

                MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)

                MyLeaveApplication = New CLeaveApplications

                ' Rows whose employee is not found skip both Add and Approve and keep the status
                ' "Waiting".
                If MyEmployeeDetails.CandidateID > 0 Then

                    MyLeaveApplication.LeaveID = MyLeaveType.GetLeaveTypeID(LeaveType)
                    MyLeaveApplication.CandidateID = MyEmployeeDetails.CandidateID
                    MyLeaveApplication.ContactNumber = MyEmployeeDetails.MobileNumber
                    MyLeaveApplication.StartDate = StartDate
                    MyLeaveApplication.EndDate = EndDate
                    MyLeaveApplication.Days = Days
                    MyLeaveApplication.CashValue = Cashvalue

                    MyLeaveApplication.Add(False)

                    MyLeaveApplication.Approve(MyLeaveApplication.LeaveApplicationID, True)

                    Detail.SubItems(7).Text = "Imported"
                End If

            Catch ex As Exception
                Detail.SubItems(7).Text = "Failed"
            End Try

        Next

        TaskCompleted(cmdImportLeave)

    End Sub

    Private Sub cmdBrowseEmails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowseEmails.Click

        ' The contact list filled by LoadContactDetailsFile is written out by
        ' cmdImportEmails_Click.
        GetRawData(AddressOf LoadContactDetailsFile, cmdImportEmails)

    End Sub

    ''' <summary>
    ''' Expects employee number, email and mobile in fields 0 to 2. Column order is employee, email,
    ''' mobile, CandidateID, status. The import reads column 3, so the CandidateID found here
    ''' decides which employee row is updated.
    ''' </summary>
    Private Sub LoadContactDetailsFile(ByVal ImportFile As String)

        Try

            Dim EmployeeNumber As String
            Dim Email As String
            Dim Mobile As String

            LoadRows(ImportFile)

            For i = StartRow To Rows.GetUpperBound(0)

                Try

                    If Rows(i).Trim.Length > 0 Then

                        LoadRowData()
                        EmployeeNumber = RowData(0).Trim
                        Email = RowData(1).Trim
                        Mobile = RowData(2).Trim

                        MyEmployeeDetails = New CEmployeeDetails(EmployeeNumber)

                        ' Log the row
                        lstStuff = lvwEmails.Items.Add(EmployeeNumber)
                        lstStuff.SubItems.Add(Email)
                        lstStuff.SubItems.Add(Mobile)
                        lstStuff.SubItems.Add(MyEmployeeDetails.CandidateID)
                        lstStuff.SubItems.Add("Waiting")

                        ' Log errors.
                        LogLine(MyEmployeeDetails, i + 1, Rows(i))

                        MyEmployeeDetails = Nothing
                    End If

                Catch ex As Exception
                    MyEmployeeDetails = Nothing
                    LogLine(i + 1, Rows(i))

                End Try

            Next

            ' A width of 0 hides the CandidateID and result columns, but cmdImportEmails_Click
            ' still reads and writes them.
            CDCandidateID.Width = 0
            CDResult.Width = 0

        Catch ex As Exception
            LogLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs one parameterised UPDATE for each row, keyed on the CandidateID stored at load time.
    ''' The affected-row count is not checked, so "Imported" means the statement ran, including when
    ''' the CandidateID is 0.
    ''' </summary>
    Private Sub cmdImportEmails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportEmails.Click

        Dim Detail As ListViewItem

        Dim MySQL As New CSQL
        Dim MyCommand As SqlCommand

        Dim CandidateID As String
        Dim Email As String
        Dim Mobile As String

        StartTask()

        For Each Detail In lvwEmails.Items

            Try

                ' Get Data
                CandidateID = Detail.SubItems(3).Text
                Email = Detail.SubItems(1).Text
                Mobile = Detail.SubItems(2).Text

                ' Update

                With MySQL
                    .OpenConnection()


                    MyCommand = New SqlCommand
                    With MyCommand
                        ' A CommandTimeout of 0 lets the UPDATE run without any time limit.
                        .CommandTimeout = 0
                        .CommandText = "UPDATE [dbo].[Employees] SET [Email] = @Email, [MobileNumber] = @Mobile WHERE [CandidateID] = @CandidateID"
                        .CommandType = CommandType.Text
                        .Connection = MySQL.MyDBConnection
                        ' AddWithValue is given strings, so each parameter is sent as text,
                        ' including CandidateID.
                        .Parameters.AddWithValue("@CandidateID", CandidateID)
                        .Parameters.AddWithValue("@Email", Email)
                        .Parameters.AddWithValue("@Mobile", Mobile)
                        .ExecuteNonQuery()
                    End With
                    MyCommand.Dispose()
                    MyCommand = Nothing

                End With


                Detail.SubItems(4).Text = "Imported"

            Catch ex As Exception
                Detail.SubItems(4).Text = "Failed"
            End Try

        Next

        TaskCompleted(cmdImportEmails)

    End Sub

    ''' <summary>
    ''' Checks permission, copies the saved date format into the text box, hides the external
    ''' dashboard menu and the loan tabs according to settings, and ticks the notifications box. The
    ''' isLoading flag is cleared in Finally, so it is reset even if a setting lookup throws.
    ''' </summary>
    Private Sub frmBulkUploader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim Security As New CSecurity

            Soltara.MyInterface.isLoading = True

            ' Close does not end this handler, so the remaining setup still runs after it returns.
            If Not Security.GetPermission(2, True) Then Close()

            txtDateFormatDate.Text = My.Settings.DateFormat

            ' Check if we Need to show the Dashboard from external systems
            If Soltara.MySettings.GetSetting(MySettingsProperty.HideExternalDashboard).ToUpper = "TRUE" Then mnuExternalPayrollDashboard.Visible = False

            If Soltara.MySettings.GetSetting(MySettingsProperty.LoansEnabled).ToUpper = "FALSE" Then

                ' Hide all loan functions
                TabControl1.TabPages.Remove(LoanSchedule)
                TabControl1.TabPages.Remove(LoanBalances)

            End If

            ' check notificationssetting
            If Soltara.MySettings.GetSetting(MySettingsProperty.NotificationsEnabled).ToUpper = "TRUE" Then chkEnableNotifications.Checked = True

        Catch ex As Exception
            Soltara.Errors.Log(ex.Message, True)
        Finally
            Soltara.MyInterface.isLoading = False
        End Try

    End Sub
    ''' <summary>
    ''' For example, a file of 11 lines has an upper bound of 10. With a header, StartRow is 1 and
    ''' 10 records are shown. Without a header, StartRow is 0 and 11 records are shown.
    ''' </summary>
    Private Sub SetStartRow()

        If SkipHeaderRow.Checked Then

            StartRow = 1
            lblRecords.Text = Rows.GetUpperBound(0)

        Else

            StartRow = 0
            lblRecords.Text = Rows.GetUpperBound(0) + 1

        End If

    End Sub

    Private Sub cmdEmployeeBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEmployeeBrowse.Click

        ' The date format is set before the loader is chosen, so the employee loaders see the
        ' current format.
        SetDateFormat()

        If chkBasic.Checked Then

            GetRawData(AddressOf LoadEmployeeFileBasic, cmdEmployeeImport)

        Else

            GetRawData(AddressOf LoadEmployeeFile, cmdEmployeeImport)

        End If

    End Sub

    ''' <summary>
    ''' Fills the shared Rows array that every loader indexes. SetStartRow has to run after the read
    ''' because it uses Rows. The progress bar maximum is the upper bound, so 11 lines give a
    ''' maximum of 10.
    ''' </summary>
    Private Sub LoadRows(ByVal ImportFile As String)

        Rows = IO.File.ReadAllLines(ImportFile)

        SetStartRow()

        LoadProgressBar.Maximum = Rows.GetUpperBound(0)

    End Sub


End Class
