Partial Class frmBulkUploader
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ColumnHeader10 As System.Windows.Forms.ColumnHeader
        Dim ColumnHeader11 As System.Windows.Forms.ColumnHeader
        Dim ColumnHeader13 As System.Windows.Forms.ColumnHeader
        Dim ColumnHeader8 As System.Windows.Forms.ColumnHeader
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBulkUploader))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Employees = New System.Windows.Forms.TabPage()
        Me.chkBasic = New System.Windows.Forms.CheckBox()
        Me.cmdEmployeeImport = New System.Windows.Forms.Button()
        Me.lvwEmployees = New System.Windows.Forms.ListView()
        Me.EmployeeCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TheName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Surname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DOB = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Gender = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DriversLicence = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MaritalStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MobileC = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Email = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Position = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StartDateCol = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.EndDateCol = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BasicSalary = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BusinessUnit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ResultColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Export = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdEmployeeBrowse = New System.Windows.Forms.Button()
        Me.StartDate = New System.Windows.Forms.TabPage()
        Me.optDateOfEngagement = New System.Windows.Forms.RadioButton()
        Me.optEndDate = New System.Windows.Forms.RadioButton()
        Me.optStart = New System.Windows.Forms.RadioButton()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.lvwStartDates = New System.Windows.Forms.ListView()
        Me.DateEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateDaysOfService = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateFieldCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateJobCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.Contactetails = New System.Windows.Forms.TabPage()
        Me.cmdImportEmails = New System.Windows.Forms.Button()
        Me.lvwEmails = New System.Windows.Forms.ListView()
        Me.CDEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CDEmails = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CDMobileNumbers = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CDCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CDResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseEmails = New System.Windows.Forms.Button()
        Me.Addresses = New System.Windows.Forms.TabPage()
        Me.cmdImportAddress = New System.Windows.Forms.Button()
        Me.lvwAddresses = New System.Windows.Forms.ListView()
        Me.AEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ACandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseAddress = New System.Windows.Forms.Button()
        Me.LeaveApplications = New System.Windows.Forms.TabPage()
        Me.chkPeriod = New System.Windows.Forms.CheckBox()
        Me.chkStartDateEndDateCombined = New System.Windows.Forms.CheckBox()
        Me.cmdImportLeave = New System.Windows.Forms.Button()
        Me.lvwLeaveInfo = New System.Windows.Forms.ListView()
        Me.LAEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LALeaveType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LAStartDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LAEndDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LADays = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LACashValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LACandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LAResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseLeave = New System.Windows.Forms.Button()
        Me.LeaveBalances = New System.Windows.Forms.TabPage()
        Me.cmdImportBalances = New System.Windows.Forms.Button()
        Me.lvwLeaveBalances = New System.Windows.Forms.ListView()
        Me.LBEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBLeaveType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBLeaveBalances = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseBalances = New System.Windows.Forms.Button()
        Me.LoanSchedule = New System.Windows.Forms.TabPage()
        Me.cmdImportLoanSchedule = New System.Windows.Forms.Button()
        Me.lvwLoanSchedule = New System.Windows.Forms.ListView()
        Me.LSEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSLoanType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSLoanAmount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSLoanDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSTotalInterest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSMonthlyInterest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSPaymentsMade = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSLoanBalance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSMonthlyInstalmentsLeft = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSLoanTypeID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LSResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseLoanSchedule = New System.Windows.Forms.Button()
        Me.LoanBalances = New System.Windows.Forms.TabPage()
        Me.cmdImportLoanBalances = New System.Windows.Forms.Button()
        Me.lvwLoanBalances = New System.Windows.Forms.ListView()
        Me.LEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LMonthlyRepayment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LBalance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseLoanBalances = New System.Windows.Forms.Button()
        Me.BenefitsDeductions = New System.Windows.Forms.TabPage()
        Me.optDeductions = New System.Windows.Forms.RadioButton()
        Me.optEarnings = New System.Windows.Forms.RadioButton()
        Me.cmdImportEarningsDeductions = New System.Windows.Forms.Button()
        Me.lvwEarningsDeductions = New System.Windows.Forms.ListView()
        Me.BDEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BDCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BDCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BDResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseEarningsDeductions = New System.Windows.Forms.Button()
        Me.BankDetails = New System.Windows.Forms.TabPage()
        Me.cmdImportBankDetails = New System.Windows.Forms.Button()
        Me.lvwBankDetails = New System.Windows.Forms.ListView()
        Me.BEmployeeNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BBranchCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BAccountNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BTaxNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BBasicSalary = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BCandidateID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BResult = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdBrowseBankDetails = New System.Windows.Forms.Button()
        Me.lblDateFormat = New System.Windows.Forms.Label()
        Me.txtDateFormatDate = New System.Windows.Forms.TextBox()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExternalPayrollDashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkEnableNotifications = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblPath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LoadProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.HelpTab = New System.Windows.Forms.TabControl()
        Me.Log = New System.Windows.Forms.TabPage()
        Me.DateNotes = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.SkipHeaderRow = New System.Windows.Forms.CheckBox()
        Me.CurrentInformationControl1 = New HRAPI.CurrentInformationControl()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.TabControl1.SuspendLayout()
        Me.Employees.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StartDate.SuspendLayout()
        Me.Contactetails.SuspendLayout()
        Me.Addresses.SuspendLayout()
        Me.LeaveApplications.SuspendLayout()
        Me.LeaveBalances.SuspendLayout()
        Me.LoanSchedule.SuspendLayout()
        Me.LoanBalances.SuspendLayout()
        Me.BenefitsDeductions.SuspendLayout()
        Me.BankDetails.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.HelpTab.SuspendLayout()
        Me.Log.SuspendLayout()
        Me.DateNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader10
        '
        ColumnHeader10.Text = "Address"
        ColumnHeader10.Width = 443
        '
        'ColumnHeader11
        '
        ColumnHeader11.Text = "Amount"
        ColumnHeader11.Width = 163
        '
        'ColumnHeader13
        '
        ColumnHeader13.Text = "Bank"
        ColumnHeader13.Width = 100
        '
        'ColumnHeader8
        '
        ColumnHeader8.Text = "Installment"
        ColumnHeader8.Width = 80
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Employees)
        Me.TabControl1.Controls.Add(Me.StartDate)
        Me.TabControl1.Controls.Add(Me.Contactetails)
        Me.TabControl1.Controls.Add(Me.Addresses)
        Me.TabControl1.Controls.Add(Me.LeaveApplications)
        Me.TabControl1.Controls.Add(Me.LeaveBalances)
        Me.TabControl1.Controls.Add(Me.LoanSchedule)
        Me.TabControl1.Controls.Add(Me.LoanBalances)
        Me.TabControl1.Controls.Add(Me.BenefitsDeductions)
        Me.TabControl1.Controls.Add(Me.BankDetails)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1008, 492)
        Me.TabControl1.TabIndex = 0
        '
        'Employees
        '
        Me.Employees.Controls.Add(Me.chkBasic)
        Me.Employees.Controls.Add(Me.cmdEmployeeImport)
        Me.Employees.Controls.Add(Me.lvwEmployees)
        Me.Employees.Controls.Add(Me.cmdEmployeeBrowse)
        Me.Employees.Location = New System.Drawing.Point(4, 25)
        Me.Employees.Margin = New System.Windows.Forms.Padding(4)
        Me.Employees.Name = "Employees"
        Me.Employees.Padding = New System.Windows.Forms.Padding(4)
        Me.Employees.Size = New System.Drawing.Size(1000, 463)
        Me.Employees.TabIndex = 5
        Me.Employees.Text = "Employees"
        Me.Employees.UseVisualStyleBackColor = True
        '
        'chkBasic
        '
        Me.chkBasic.AutoSize = True
        Me.chkBasic.Location = New System.Drawing.Point(220, 10)
        Me.chkBasic.Margin = New System.Windows.Forms.Padding(4)
        Me.chkBasic.Name = "chkBasic"
        Me.chkBasic.Size = New System.Drawing.Size(180, 21)
        Me.chkBasic.TabIndex = 15
        Me.chkBasic.Text = "Basic Employee Update"
        Me.chkBasic.UseVisualStyleBackColor = True
        '
        'cmdEmployeeImport
        '
        Me.cmdEmployeeImport.Enabled = False
        Me.cmdEmployeeImport.Location = New System.Drawing.Point(113, 5)
        Me.cmdEmployeeImport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEmployeeImport.Name = "cmdEmployeeImport"
        Me.cmdEmployeeImport.Size = New System.Drawing.Size(100, 28)
        Me.cmdEmployeeImport.TabIndex = 14
        Me.cmdEmployeeImport.Text = "Import"
        Me.cmdEmployeeImport.UseVisualStyleBackColor = True
        '
        'lvwEmployees
        '
        Me.lvwEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEmployees.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.EmployeeCode, Me.TheName, Me.Surname, Me.DOB, Me.Gender, Me.ID, Me.DriversLicence, Me.MaritalStatus, Me.MobileC, Me.Email, Me.Position, Me.StartDateCol, Me.EndDateCol, Me.BasicSalary, Me.BusinessUnit, Me.ResultColumn})
        Me.lvwEmployees.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwEmployees.HideSelection = False
        Me.lvwEmployees.Location = New System.Drawing.Point(5, 38)
        Me.lvwEmployees.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwEmployees.Name = "lvwEmployees"
        Me.lvwEmployees.Size = New System.Drawing.Size(987, 408)
        Me.lvwEmployees.TabIndex = 13
        Me.lvwEmployees.UseCompatibleStateImageBehavior = False
        Me.lvwEmployees.View = System.Windows.Forms.View.Details
        '
        'EmployeeCode
        '
        Me.EmployeeCode.Text = "Employee Code"
        Me.EmployeeCode.Width = 90
        '
        'TheName
        '
        Me.TheName.Text = "First Name"
        Me.TheName.Width = 80
        '
        'Surname
        '
        Me.Surname.Text = "Surname"
        '
        'DOB
        '
        Me.DOB.Text = "DOB"
        Me.DOB.Width = 50
        '
        'Gender
        '
        Me.Gender.Text = "Gender"
        '
        'ID
        '
        Me.ID.Text = "ID #"
        Me.ID.Width = 50
        '
        'DriversLicence
        '
        Me.DriversLicence.Text = "Drivers Licence"
        Me.DriversLicence.Width = 100
        '
        'MaritalStatus
        '
        Me.MaritalStatus.Text = "Marital Status"
        Me.MaritalStatus.Width = 80
        '
        'MobileC
        '
        Me.MobileC.Text = "Mobile #"
        '
        'Email
        '
        Me.Email.Text = "Email"
        '
        'Position
        '
        Me.Position.Text = "[Position]"
        '
        'StartDateCol
        '
        Me.StartDateCol.Text = "[Start Date]"
        Me.StartDateCol.Width = 70
        '
        'EndDateCol
        '
        Me.EndDateCol.Text = "[End Date]"
        Me.EndDateCol.Width = 70
        '
        'BasicSalary
        '
        Me.BasicSalary.Text = "[Basic Salary]"
        Me.BasicSalary.Width = 80
        '
        'BusinessUnit
        '
        Me.BusinessUnit.Text = "[Business Unit]"
        Me.BusinessUnit.Width = 90
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = "Result"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Export})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 28)
        '
        'Export
        '
        Me.Export.Name = "Export"
        Me.Export.Size = New System.Drawing.Size(130, 24)
        Me.Export.Text = "Export..."
        '
        'cmdEmployeeBrowse
        '
        Me.cmdEmployeeBrowse.Location = New System.Drawing.Point(5, 5)
        Me.cmdEmployeeBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEmployeeBrowse.Name = "cmdEmployeeBrowse"
        Me.cmdEmployeeBrowse.Size = New System.Drawing.Size(100, 28)
        Me.cmdEmployeeBrowse.TabIndex = 12
        Me.cmdEmployeeBrowse.Text = "Browse..."
        Me.cmdEmployeeBrowse.UseVisualStyleBackColor = True
        '
        'StartDate
        '
        Me.StartDate.Controls.Add(Me.optDateOfEngagement)
        Me.StartDate.Controls.Add(Me.optEndDate)
        Me.StartDate.Controls.Add(Me.optStart)
        Me.StartDate.Controls.Add(Me.cmdImport)
        Me.StartDate.Controls.Add(Me.lvwStartDates)
        Me.StartDate.Controls.Add(Me.cmdBrowse)
        Me.StartDate.Location = New System.Drawing.Point(4, 25)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(4)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Padding = New System.Windows.Forms.Padding(4)
        Me.StartDate.Size = New System.Drawing.Size(1000, 463)
        Me.StartDate.TabIndex = 0
        Me.StartDate.Text = "Start/End Date"
        Me.StartDate.UseVisualStyleBackColor = True
        '
        'optDateOfEngagement
        '
        Me.optDateOfEngagement.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optDateOfEngagement.AutoSize = True
        Me.optDateOfEngagement.Location = New System.Drawing.Point(829, 11)
        Me.optDateOfEngagement.Margin = New System.Windows.Forms.Padding(4)
        Me.optDateOfEngagement.Name = "optDateOfEngagement"
        Me.optDateOfEngagement.Size = New System.Drawing.Size(159, 21)
        Me.optDateOfEngagement.TabIndex = 10
        Me.optDateOfEngagement.Text = "Date of Engagement"
        Me.optDateOfEngagement.UseVisualStyleBackColor = True
        '
        'optEndDate
        '
        Me.optEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optEndDate.AutoSize = True
        Me.optEndDate.Location = New System.Drawing.Point(722, 11)
        Me.optEndDate.Margin = New System.Windows.Forms.Padding(4)
        Me.optEndDate.Name = "optEndDate"
        Me.optEndDate.Size = New System.Drawing.Size(88, 21)
        Me.optEndDate.TabIndex = 9
        Me.optEndDate.Text = "End Date"
        Me.optEndDate.UseVisualStyleBackColor = True
        '
        'optStart
        '
        Me.optStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optStart.AutoSize = True
        Me.optStart.Checked = True
        Me.optStart.Location = New System.Drawing.Point(608, 11)
        Me.optStart.Margin = New System.Windows.Forms.Padding(4)
        Me.optStart.Name = "optStart"
        Me.optStart.Size = New System.Drawing.Size(93, 21)
        Me.optStart.TabIndex = 8
        Me.optStart.TabStop = True
        Me.optStart.Text = "Start Date"
        Me.optStart.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Enabled = False
        Me.cmdImport.Location = New System.Drawing.Point(113, 7)
        Me.cmdImport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(100, 28)
        Me.cmdImport.TabIndex = 6
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'lvwStartDates
        '
        Me.lvwStartDates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwStartDates.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DateEmployeeNumber, Me.DateDate, Me.DateCandidateID, Me.DateDaysOfService, Me.DateFieldCode, Me.DateJobCode, Me.DateResult})
        Me.lvwStartDates.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwStartDates.HideSelection = False
        Me.lvwStartDates.Location = New System.Drawing.Point(5, 41)
        Me.lvwStartDates.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwStartDates.Name = "lvwStartDates"
        Me.lvwStartDates.Size = New System.Drawing.Size(987, 408)
        Me.lvwStartDates.TabIndex = 5
        Me.lvwStartDates.UseCompatibleStateImageBehavior = False
        Me.lvwStartDates.View = System.Windows.Forms.View.Details
        '
        'DateEmployeeNumber
        '
        Me.DateEmployeeNumber.Text = "Employee Number"
        Me.DateEmployeeNumber.Width = 110
        '
        'DateDate
        '
        Me.DateDate.Text = "Date"
        Me.DateDate.Width = 100
        '
        'DateCandidateID
        '
        Me.DateCandidateID.DisplayIndex = 3
        Me.DateCandidateID.Text = "CandidateID"
        Me.DateCandidateID.Width = 0
        '
        'DateDaysOfService
        '
        Me.DateDaysOfService.DisplayIndex = 4
        Me.DateDaysOfService.Text = "Days"
        Me.DateDaysOfService.Width = 0
        '
        'DateFieldCode
        '
        Me.DateFieldCode.DisplayIndex = 2
        Me.DateFieldCode.Text = "Field Code"
        Me.DateFieldCode.Width = 0
        '
        'DateJobCode
        '
        Me.DateJobCode.Text = "Job Code"
        Me.DateJobCode.Width = 0
        '
        'DateResult
        '
        Me.DateResult.Text = "Result"
        Me.DateResult.Width = 0
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(5, 7)
        Me.cmdBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowse.TabIndex = 4
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'Contactetails
        '
        Me.Contactetails.Controls.Add(Me.cmdImportEmails)
        Me.Contactetails.Controls.Add(Me.lvwEmails)
        Me.Contactetails.Controls.Add(Me.cmdBrowseEmails)
        Me.Contactetails.Location = New System.Drawing.Point(4, 25)
        Me.Contactetails.Margin = New System.Windows.Forms.Padding(4)
        Me.Contactetails.Name = "Contactetails"
        Me.Contactetails.Padding = New System.Windows.Forms.Padding(4)
        Me.Contactetails.Size = New System.Drawing.Size(1000, 463)
        Me.Contactetails.TabIndex = 6
        Me.Contactetails.Text = "Contact Details"
        Me.Contactetails.UseVisualStyleBackColor = True
        '
        'cmdImportEmails
        '
        Me.cmdImportEmails.Enabled = False
        Me.cmdImportEmails.Location = New System.Drawing.Point(112, 5)
        Me.cmdImportEmails.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportEmails.Name = "cmdImportEmails"
        Me.cmdImportEmails.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportEmails.TabIndex = 14
        Me.cmdImportEmails.Text = "Import"
        Me.cmdImportEmails.UseVisualStyleBackColor = True
        '
        'lvwEmails
        '
        Me.lvwEmails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEmails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CDEmployeeNumber, Me.CDEmails, Me.CDMobileNumbers, Me.CDCandidateID, Me.CDResult})
        Me.lvwEmails.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwEmails.HideSelection = False
        Me.lvwEmails.Location = New System.Drawing.Point(4, 38)
        Me.lvwEmails.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwEmails.Name = "lvwEmails"
        Me.lvwEmails.Size = New System.Drawing.Size(987, 408)
        Me.lvwEmails.TabIndex = 13
        Me.lvwEmails.UseCompatibleStateImageBehavior = False
        Me.lvwEmails.View = System.Windows.Forms.View.Details
        '
        'CDEmployeeNumber
        '
        Me.CDEmployeeNumber.Text = "Employee Number"
        Me.CDEmployeeNumber.Width = 110
        '
        'CDEmails
        '
        Me.CDEmails.Text = "Emails"
        Me.CDEmails.Width = 324
        '
        'CDMobileNumbers
        '
        Me.CDMobileNumbers.Text = "Mobile Numbers"
        Me.CDMobileNumbers.Width = 114
        '
        'CDCandidateID
        '
        Me.CDCandidateID.Text = "CandidateID"
        Me.CDCandidateID.Width = 0
        '
        'CDResult
        '
        Me.CDResult.Text = "Result"
        Me.CDResult.Width = 0
        '
        'cmdBrowseEmails
        '
        Me.cmdBrowseEmails.Location = New System.Drawing.Point(4, 5)
        Me.cmdBrowseEmails.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseEmails.Name = "cmdBrowseEmails"
        Me.cmdBrowseEmails.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseEmails.TabIndex = 12
        Me.cmdBrowseEmails.Text = "Browse..."
        Me.cmdBrowseEmails.UseVisualStyleBackColor = True
        '
        'Addresses
        '
        Me.Addresses.Controls.Add(Me.cmdImportAddress)
        Me.Addresses.Controls.Add(Me.lvwAddresses)
        Me.Addresses.Controls.Add(Me.cmdBrowseAddress)
        Me.Addresses.Location = New System.Drawing.Point(4, 25)
        Me.Addresses.Margin = New System.Windows.Forms.Padding(4)
        Me.Addresses.Name = "Addresses"
        Me.Addresses.Padding = New System.Windows.Forms.Padding(4)
        Me.Addresses.Size = New System.Drawing.Size(1000, 463)
        Me.Addresses.TabIndex = 8
        Me.Addresses.Text = "Addresses"
        Me.Addresses.UseVisualStyleBackColor = True
        '
        'cmdImportAddress
        '
        Me.cmdImportAddress.Enabled = False
        Me.cmdImportAddress.Location = New System.Drawing.Point(112, 5)
        Me.cmdImportAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportAddress.Name = "cmdImportAddress"
        Me.cmdImportAddress.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportAddress.TabIndex = 14
        Me.cmdImportAddress.Text = "Import"
        Me.cmdImportAddress.UseVisualStyleBackColor = True
        '
        'lvwAddresses
        '
        Me.lvwAddresses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwAddresses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.AEmployeeNumber, ColumnHeader10, Me.ACandidateID, Me.AResult})
        Me.lvwAddresses.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwAddresses.HideSelection = False
        Me.lvwAddresses.Location = New System.Drawing.Point(4, 38)
        Me.lvwAddresses.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwAddresses.Name = "lvwAddresses"
        Me.lvwAddresses.Size = New System.Drawing.Size(987, 408)
        Me.lvwAddresses.TabIndex = 13
        Me.lvwAddresses.UseCompatibleStateImageBehavior = False
        Me.lvwAddresses.View = System.Windows.Forms.View.Details
        '
        'AEmployeeNumber
        '
        Me.AEmployeeNumber.Text = "Employee Number"
        Me.AEmployeeNumber.Width = 110
        '
        'ACandidateID
        '
        Me.ACandidateID.Text = "CandidateID"
        Me.ACandidateID.Width = 0
        '
        'AResult
        '
        Me.AResult.Text = "Result"
        Me.AResult.Width = 0
        '
        'cmdBrowseAddress
        '
        Me.cmdBrowseAddress.Location = New System.Drawing.Point(4, 5)
        Me.cmdBrowseAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseAddress.Name = "cmdBrowseAddress"
        Me.cmdBrowseAddress.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseAddress.TabIndex = 12
        Me.cmdBrowseAddress.Text = "Browse..."
        Me.cmdBrowseAddress.UseVisualStyleBackColor = True
        '
        'LeaveApplications
        '
        Me.LeaveApplications.Controls.Add(Me.chkPeriod)
        Me.LeaveApplications.Controls.Add(Me.chkStartDateEndDateCombined)
        Me.LeaveApplications.Controls.Add(Me.cmdImportLeave)
        Me.LeaveApplications.Controls.Add(Me.lvwLeaveInfo)
        Me.LeaveApplications.Controls.Add(Me.cmdBrowseLeave)
        Me.LeaveApplications.Location = New System.Drawing.Point(4, 25)
        Me.LeaveApplications.Margin = New System.Windows.Forms.Padding(4)
        Me.LeaveApplications.Name = "LeaveApplications"
        Me.LeaveApplications.Padding = New System.Windows.Forms.Padding(4)
        Me.LeaveApplications.Size = New System.Drawing.Size(1000, 463)
        Me.LeaveApplications.TabIndex = 1
        Me.LeaveApplications.Text = "Leave Applications"
        Me.LeaveApplications.UseVisualStyleBackColor = True
        '
        'chkPeriod
        '
        Me.chkPeriod.AutoSize = True
        Me.chkPeriod.Location = New System.Drawing.Point(469, 11)
        Me.chkPeriod.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPeriod.Name = "chkPeriod"
        Me.chkPeriod.Size = New System.Drawing.Size(137, 21)
        Me.chkPeriod.TabIndex = 12
        Me.chkPeriod.Text = "Period YYYY/MM"
        Me.chkPeriod.UseVisualStyleBackColor = True
        '
        'chkStartDateEndDateCombined
        '
        Me.chkStartDateEndDateCombined.AutoSize = True
        Me.chkStartDateEndDateCombined.Location = New System.Drawing.Point(221, 11)
        Me.chkStartDateEndDateCombined.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStartDateEndDateCombined.Name = "chkStartDateEndDateCombined"
        Me.chkStartDateEndDateCombined.Size = New System.Drawing.Size(233, 21)
        Me.chkStartDateEndDateCombined.TabIndex = 11
        Me.chkStartDateEndDateCombined.Text = "Start Date - End Date Combined"
        Me.chkStartDateEndDateCombined.UseVisualStyleBackColor = True
        '
        'cmdImportLeave
        '
        Me.cmdImportLeave.Enabled = False
        Me.cmdImportLeave.Location = New System.Drawing.Point(113, 6)
        Me.cmdImportLeave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportLeave.Name = "cmdImportLeave"
        Me.cmdImportLeave.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportLeave.TabIndex = 10
        Me.cmdImportLeave.Text = "Import"
        Me.cmdImportLeave.UseVisualStyleBackColor = True
        '
        'lvwLeaveInfo
        '
        Me.lvwLeaveInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLeaveInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LAEmployeeNumber, Me.LALeaveType, Me.LAStartDate, Me.LAEndDate, Me.LADays, Me.LACashValue, Me.LACandidateID, Me.LAResult})
        Me.lvwLeaveInfo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwLeaveInfo.HideSelection = False
        Me.lvwLeaveInfo.Location = New System.Drawing.Point(5, 39)
        Me.lvwLeaveInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwLeaveInfo.Name = "lvwLeaveInfo"
        Me.lvwLeaveInfo.Size = New System.Drawing.Size(987, 408)
        Me.lvwLeaveInfo.TabIndex = 9
        Me.lvwLeaveInfo.UseCompatibleStateImageBehavior = False
        Me.lvwLeaveInfo.View = System.Windows.Forms.View.Details
        '
        'LAEmployeeNumber
        '
        Me.LAEmployeeNumber.Text = "Employee Number"
        Me.LAEmployeeNumber.Width = 110
        '
        'LALeaveType
        '
        Me.LALeaveType.Text = "Leave Type"
        Me.LALeaveType.Width = 121
        '
        'LAStartDate
        '
        Me.LAStartDate.Text = "Start Date"
        Me.LAStartDate.Width = 100
        '
        'LAEndDate
        '
        Me.LAEndDate.Text = "End date"
        Me.LAEndDate.Width = 100
        '
        'LADays
        '
        Me.LADays.Text = "[Days]"
        '
        'LACashValue
        '
        Me.LACashValue.Text = "[Cash Value]"
        Me.LACashValue.Width = 90
        '
        'LACandidateID
        '
        Me.LACandidateID.Text = "CandidateID"
        Me.LACandidateID.Width = 0
        '
        'LAResult
        '
        Me.LAResult.Text = "Result"
        Me.LAResult.Width = 0
        '
        'cmdBrowseLeave
        '
        Me.cmdBrowseLeave.Location = New System.Drawing.Point(5, 6)
        Me.cmdBrowseLeave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseLeave.Name = "cmdBrowseLeave"
        Me.cmdBrowseLeave.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseLeave.TabIndex = 8
        Me.cmdBrowseLeave.Text = "Browse..."
        Me.cmdBrowseLeave.UseVisualStyleBackColor = True
        '
        'LeaveBalances
        '
        Me.LeaveBalances.Controls.Add(Me.cmdImportBalances)
        Me.LeaveBalances.Controls.Add(Me.lvwLeaveBalances)
        Me.LeaveBalances.Controls.Add(Me.cmdBrowseBalances)
        Me.LeaveBalances.Location = New System.Drawing.Point(4, 25)
        Me.LeaveBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.LeaveBalances.Name = "LeaveBalances"
        Me.LeaveBalances.Padding = New System.Windows.Forms.Padding(4)
        Me.LeaveBalances.Size = New System.Drawing.Size(1000, 463)
        Me.LeaveBalances.TabIndex = 7
        Me.LeaveBalances.Text = "Leave Balances"
        Me.LeaveBalances.UseVisualStyleBackColor = True
        '
        'cmdImportBalances
        '
        Me.cmdImportBalances.Enabled = False
        Me.cmdImportBalances.Location = New System.Drawing.Point(112, 5)
        Me.cmdImportBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportBalances.Name = "cmdImportBalances"
        Me.cmdImportBalances.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportBalances.TabIndex = 14
        Me.cmdImportBalances.Text = "Import"
        Me.cmdImportBalances.UseVisualStyleBackColor = True
        '
        'lvwLeaveBalances
        '
        Me.lvwLeaveBalances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLeaveBalances.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LBEmployeeNumber, Me.LBLeaveType, Me.LBLeaveBalances, Me.LBCandidateID, Me.LBResult})
        Me.lvwLeaveBalances.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwLeaveBalances.HideSelection = False
        Me.lvwLeaveBalances.Location = New System.Drawing.Point(4, 38)
        Me.lvwLeaveBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwLeaveBalances.Name = "lvwLeaveBalances"
        Me.lvwLeaveBalances.Size = New System.Drawing.Size(987, 408)
        Me.lvwLeaveBalances.TabIndex = 13
        Me.lvwLeaveBalances.UseCompatibleStateImageBehavior = False
        Me.lvwLeaveBalances.View = System.Windows.Forms.View.Details
        '
        'LBEmployeeNumber
        '
        Me.LBEmployeeNumber.Text = "Employee Number"
        Me.LBEmployeeNumber.Width = 110
        '
        'LBLeaveType
        '
        Me.LBLeaveType.Text = "Leave Type"
        Me.LBLeaveType.Width = 329
        '
        'LBLeaveBalances
        '
        Me.LBLeaveBalances.Text = "Leave Balances"
        Me.LBLeaveBalances.Width = 136
        '
        'LBCandidateID
        '
        Me.LBCandidateID.Text = "CandidateID"
        Me.LBCandidateID.Width = 0
        '
        'LBResult
        '
        Me.LBResult.Text = "Result"
        Me.LBResult.Width = 0
        '
        'cmdBrowseBalances
        '
        Me.cmdBrowseBalances.Location = New System.Drawing.Point(4, 5)
        Me.cmdBrowseBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseBalances.Name = "cmdBrowseBalances"
        Me.cmdBrowseBalances.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseBalances.TabIndex = 12
        Me.cmdBrowseBalances.Text = "Browse..."
        Me.cmdBrowseBalances.UseVisualStyleBackColor = True
        '
        'LoanSchedule
        '
        Me.LoanSchedule.Controls.Add(Me.cmdImportLoanSchedule)
        Me.LoanSchedule.Controls.Add(Me.lvwLoanSchedule)
        Me.LoanSchedule.Controls.Add(Me.cmdBrowseLoanSchedule)
        Me.LoanSchedule.Location = New System.Drawing.Point(4, 25)
        Me.LoanSchedule.Margin = New System.Windows.Forms.Padding(4)
        Me.LoanSchedule.Name = "LoanSchedule"
        Me.LoanSchedule.Padding = New System.Windows.Forms.Padding(4)
        Me.LoanSchedule.Size = New System.Drawing.Size(1000, 463)
        Me.LoanSchedule.TabIndex = 3
        Me.LoanSchedule.Text = "Loan Schedule"
        Me.LoanSchedule.UseVisualStyleBackColor = True
        '
        'cmdImportLoanSchedule
        '
        Me.cmdImportLoanSchedule.Enabled = False
        Me.cmdImportLoanSchedule.Location = New System.Drawing.Point(113, 6)
        Me.cmdImportLoanSchedule.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportLoanSchedule.Name = "cmdImportLoanSchedule"
        Me.cmdImportLoanSchedule.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportLoanSchedule.TabIndex = 25
        Me.cmdImportLoanSchedule.Text = "Import"
        Me.cmdImportLoanSchedule.UseVisualStyleBackColor = True
        '
        'lvwLoanSchedule
        '
        Me.lvwLoanSchedule.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLoanSchedule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LSEmployeeNumber, Me.LSLoanType, Me.LSLoanAmount, Me.LSLoanDate, ColumnHeader8, Me.LSTotalInterest, Me.LSMonthlyInterest, Me.LSPaymentsMade, Me.LSLoanBalance, Me.LSMonthlyInstalmentsLeft, Me.LSCandidateID, Me.LSLoanTypeID, Me.LSResult})
        Me.lvwLoanSchedule.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwLoanSchedule.HideSelection = False
        Me.lvwLoanSchedule.Location = New System.Drawing.Point(5, 39)
        Me.lvwLoanSchedule.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwLoanSchedule.Name = "lvwLoanSchedule"
        Me.lvwLoanSchedule.Size = New System.Drawing.Size(987, 408)
        Me.lvwLoanSchedule.TabIndex = 24
        Me.lvwLoanSchedule.UseCompatibleStateImageBehavior = False
        Me.lvwLoanSchedule.View = System.Windows.Forms.View.Details
        '
        'LSEmployeeNumber
        '
        Me.LSEmployeeNumber.Text = "Employee Number"
        Me.LSEmployeeNumber.Width = 101
        '
        'LSLoanType
        '
        Me.LSLoanType.Text = "Loan Type"
        Me.LSLoanType.Width = 79
        '
        'LSLoanAmount
        '
        Me.LSLoanAmount.Text = "Loan Amount"
        Me.LSLoanAmount.Width = 81
        '
        'LSLoanDate
        '
        Me.LSLoanDate.Text = "Loan Date"
        Me.LSLoanDate.Width = 80
        '
        'LSTotalInterest
        '
        Me.LSTotalInterest.Text = "Total Interest"
        Me.LSTotalInterest.Width = 90
        '
        'LSMonthlyInterest
        '
        Me.LSMonthlyInterest.Text = "Monthly Interest"
        Me.LSMonthlyInterest.Width = 100
        '
        'LSPaymentsMade
        '
        Me.LSPaymentsMade.Text = "Payments Made"
        Me.LSPaymentsMade.Width = 105
        '
        'LSLoanBalance
        '
        Me.LSLoanBalance.Text = "Loan Balance"
        Me.LSLoanBalance.Width = 100
        '
        'LSMonthlyInstalmentsLeft
        '
        Me.LSMonthlyInstalmentsLeft.Text = "Monthly Instalments Left "
        Me.LSMonthlyInstalmentsLeft.Width = 130
        '
        'LSCandidateID
        '
        Me.LSCandidateID.Text = "Candidate ID"
        Me.LSCandidateID.Width = 0
        '
        'LSLoanTypeID
        '
        Me.LSLoanTypeID.Text = "Loan Type ID"
        Me.LSLoanTypeID.Width = 0
        '
        'LSResult
        '
        Me.LSResult.Text = "Result"
        Me.LSResult.Width = 0
        '
        'cmdBrowseLoanSchedule
        '
        Me.cmdBrowseLoanSchedule.Location = New System.Drawing.Point(5, 6)
        Me.cmdBrowseLoanSchedule.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseLoanSchedule.Name = "cmdBrowseLoanSchedule"
        Me.cmdBrowseLoanSchedule.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseLoanSchedule.TabIndex = 23
        Me.cmdBrowseLoanSchedule.Text = "Browse..."
        Me.cmdBrowseLoanSchedule.UseVisualStyleBackColor = True
        '
        'LoanBalances
        '
        Me.LoanBalances.Controls.Add(Me.cmdImportLoanBalances)
        Me.LoanBalances.Controls.Add(Me.lvwLoanBalances)
        Me.LoanBalances.Controls.Add(Me.cmdBrowseLoanBalances)
        Me.LoanBalances.Location = New System.Drawing.Point(4, 25)
        Me.LoanBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.LoanBalances.Name = "LoanBalances"
        Me.LoanBalances.Padding = New System.Windows.Forms.Padding(4)
        Me.LoanBalances.Size = New System.Drawing.Size(1000, 463)
        Me.LoanBalances.TabIndex = 9
        Me.LoanBalances.Text = "Loan Balances"
        Me.LoanBalances.UseVisualStyleBackColor = True
        '
        'cmdImportLoanBalances
        '
        Me.cmdImportLoanBalances.Enabled = False
        Me.cmdImportLoanBalances.Location = New System.Drawing.Point(112, 5)
        Me.cmdImportLoanBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportLoanBalances.Name = "cmdImportLoanBalances"
        Me.cmdImportLoanBalances.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportLoanBalances.TabIndex = 18
        Me.cmdImportLoanBalances.Text = "Import"
        Me.cmdImportLoanBalances.UseVisualStyleBackColor = True
        '
        'lvwLoanBalances
        '
        Me.lvwLoanBalances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLoanBalances.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LEmployeeNumber, Me.LMonthlyRepayment, Me.LBalance, Me.LCandidateID, Me.LResult})
        Me.lvwLoanBalances.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwLoanBalances.HideSelection = False
        Me.lvwLoanBalances.Location = New System.Drawing.Point(5, 38)
        Me.lvwLoanBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwLoanBalances.Name = "lvwLoanBalances"
        Me.lvwLoanBalances.Size = New System.Drawing.Size(987, 408)
        Me.lvwLoanBalances.TabIndex = 17
        Me.lvwLoanBalances.UseCompatibleStateImageBehavior = False
        Me.lvwLoanBalances.View = System.Windows.Forms.View.Details
        '
        'LEmployeeNumber
        '
        Me.LEmployeeNumber.Text = "Employee Number"
        Me.LEmployeeNumber.Width = 180
        '
        'LMonthlyRepayment
        '
        Me.LMonthlyRepayment.Text = "Monthly Repayment"
        Me.LMonthlyRepayment.Width = 203
        '
        'LBalance
        '
        Me.LBalance.Text = "Balance"
        Me.LBalance.Width = 136
        '
        'LCandidateID
        '
        Me.LCandidateID.Text = "CandidateID"
        Me.LCandidateID.Width = 0
        '
        'LResult
        '
        Me.LResult.Text = "Result"
        Me.LResult.Width = 0
        '
        'cmdBrowseLoanBalances
        '
        Me.cmdBrowseLoanBalances.Location = New System.Drawing.Point(4, 5)
        Me.cmdBrowseLoanBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseLoanBalances.Name = "cmdBrowseLoanBalances"
        Me.cmdBrowseLoanBalances.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseLoanBalances.TabIndex = 16
        Me.cmdBrowseLoanBalances.Text = "Browse..."
        Me.cmdBrowseLoanBalances.UseVisualStyleBackColor = True
        '
        'BenefitsDeductions
        '
        Me.BenefitsDeductions.Controls.Add(Me.optDeductions)
        Me.BenefitsDeductions.Controls.Add(Me.optEarnings)
        Me.BenefitsDeductions.Controls.Add(Me.cmdImportEarningsDeductions)
        Me.BenefitsDeductions.Controls.Add(Me.lvwEarningsDeductions)
        Me.BenefitsDeductions.Controls.Add(Me.cmdBrowseEarningsDeductions)
        Me.BenefitsDeductions.Location = New System.Drawing.Point(4, 25)
        Me.BenefitsDeductions.Margin = New System.Windows.Forms.Padding(4)
        Me.BenefitsDeductions.Name = "BenefitsDeductions"
        Me.BenefitsDeductions.Padding = New System.Windows.Forms.Padding(4)
        Me.BenefitsDeductions.Size = New System.Drawing.Size(1000, 463)
        Me.BenefitsDeductions.TabIndex = 11
        Me.BenefitsDeductions.Text = "Benefits / Deductions"
        Me.BenefitsDeductions.UseVisualStyleBackColor = True
        '
        'optDeductions
        '
        Me.optDeductions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optDeductions.AutoSize = True
        Me.optDeductions.Location = New System.Drawing.Point(888, 9)
        Me.optDeductions.Margin = New System.Windows.Forms.Padding(4)
        Me.optDeductions.Name = "optDeductions"
        Me.optDeductions.Size = New System.Drawing.Size(100, 21)
        Me.optDeductions.TabIndex = 25
        Me.optDeductions.Text = "Deductions"
        Me.optDeductions.UseVisualStyleBackColor = True
        '
        'optEarnings
        '
        Me.optEarnings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optEarnings.AutoSize = True
        Me.optEarnings.Checked = True
        Me.optEarnings.Location = New System.Drawing.Point(783, 9)
        Me.optEarnings.Margin = New System.Windows.Forms.Padding(4)
        Me.optEarnings.Name = "optEarnings"
        Me.optEarnings.Size = New System.Drawing.Size(85, 21)
        Me.optEarnings.TabIndex = 24
        Me.optEarnings.TabStop = True
        Me.optEarnings.Text = "Earnings"
        Me.optEarnings.UseVisualStyleBackColor = True
        '
        'cmdImportEarningsDeductions
        '
        Me.cmdImportEarningsDeductions.Enabled = False
        Me.cmdImportEarningsDeductions.Location = New System.Drawing.Point(112, 5)
        Me.cmdImportEarningsDeductions.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportEarningsDeductions.Name = "cmdImportEarningsDeductions"
        Me.cmdImportEarningsDeductions.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportEarningsDeductions.TabIndex = 22
        Me.cmdImportEarningsDeductions.Text = "Import"
        Me.cmdImportEarningsDeductions.UseVisualStyleBackColor = True
        '
        'lvwEarningsDeductions
        '
        Me.lvwEarningsDeductions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwEarningsDeductions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.BDEmployeeNumber, Me.BDCode, ColumnHeader11, Me.BDCandidateID, Me.BDResult})
        Me.lvwEarningsDeductions.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwEarningsDeductions.HideSelection = False
        Me.lvwEarningsDeductions.Location = New System.Drawing.Point(4, 38)
        Me.lvwEarningsDeductions.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwEarningsDeductions.Name = "lvwEarningsDeductions"
        Me.lvwEarningsDeductions.Size = New System.Drawing.Size(987, 408)
        Me.lvwEarningsDeductions.TabIndex = 21
        Me.lvwEarningsDeductions.UseCompatibleStateImageBehavior = False
        Me.lvwEarningsDeductions.View = System.Windows.Forms.View.Details
        '
        'BDEmployeeNumber
        '
        Me.BDEmployeeNumber.Text = "Employee Number"
        Me.BDEmployeeNumber.Width = 110
        '
        'BDCode
        '
        Me.BDCode.Text = "Code"
        Me.BDCode.Width = 132
        '
        'BDCandidateID
        '
        Me.BDCandidateID.Text = "CandidateID"
        Me.BDCandidateID.Width = 0
        '
        'BDResult
        '
        Me.BDResult.Text = "Result"
        Me.BDResult.Width = 0
        '
        'cmdBrowseEarningsDeductions
        '
        Me.cmdBrowseEarningsDeductions.Location = New System.Drawing.Point(4, 5)
        Me.cmdBrowseEarningsDeductions.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseEarningsDeductions.Name = "cmdBrowseEarningsDeductions"
        Me.cmdBrowseEarningsDeductions.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseEarningsDeductions.TabIndex = 20
        Me.cmdBrowseEarningsDeductions.Text = "Browse..."
        Me.cmdBrowseEarningsDeductions.UseVisualStyleBackColor = True
        '
        'BankDetails
        '
        Me.BankDetails.Controls.Add(Me.cmdImportBankDetails)
        Me.BankDetails.Controls.Add(Me.lvwBankDetails)
        Me.BankDetails.Controls.Add(Me.cmdBrowseBankDetails)
        Me.BankDetails.Location = New System.Drawing.Point(4, 25)
        Me.BankDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.BankDetails.Name = "BankDetails"
        Me.BankDetails.Padding = New System.Windows.Forms.Padding(4)
        Me.BankDetails.Size = New System.Drawing.Size(1000, 463)
        Me.BankDetails.TabIndex = 12
        Me.BankDetails.Text = "Bank Details"
        Me.BankDetails.UseVisualStyleBackColor = True
        '
        'cmdImportBankDetails
        '
        Me.cmdImportBankDetails.Enabled = False
        Me.cmdImportBankDetails.Location = New System.Drawing.Point(112, 5)
        Me.cmdImportBankDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImportBankDetails.Name = "cmdImportBankDetails"
        Me.cmdImportBankDetails.Size = New System.Drawing.Size(100, 28)
        Me.cmdImportBankDetails.TabIndex = 22
        Me.cmdImportBankDetails.Text = "Import"
        Me.cmdImportBankDetails.UseVisualStyleBackColor = True
        '
        'lvwBankDetails
        '
        Me.lvwBankDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwBankDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.BEmployeeNumber, ColumnHeader13, Me.BBranchCode, Me.BAccountNumber, Me.BTaxNumber, Me.BBasicSalary, Me.BCandidateID, Me.BResult})
        Me.lvwBankDetails.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvwBankDetails.HideSelection = False
        Me.lvwBankDetails.Location = New System.Drawing.Point(4, 38)
        Me.lvwBankDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.lvwBankDetails.Name = "lvwBankDetails"
        Me.lvwBankDetails.Size = New System.Drawing.Size(987, 408)
        Me.lvwBankDetails.TabIndex = 21
        Me.lvwBankDetails.UseCompatibleStateImageBehavior = False
        Me.lvwBankDetails.View = System.Windows.Forms.View.Details
        '
        'BEmployeeNumber
        '
        Me.BEmployeeNumber.Text = "Employee Number"
        Me.BEmployeeNumber.Width = 110
        '
        'BBranchCode
        '
        Me.BBranchCode.Text = "Branch Code"
        Me.BBranchCode.Width = 112
        '
        'BAccountNumber
        '
        Me.BAccountNumber.Text = "Account Number"
        Me.BAccountNumber.Width = 133
        '
        'BTaxNumber
        '
        Me.BTaxNumber.Text = "[Tax Number]"
        Me.BTaxNumber.Width = 105
        '
        'BBasicSalary
        '
        Me.BBasicSalary.Text = "[Basic Salary]"
        Me.BBasicSalary.Width = 122
        '
        'BCandidateID
        '
        Me.BCandidateID.Text = "CandidateID"
        Me.BCandidateID.Width = 0
        '
        'BResult
        '
        Me.BResult.Text = "Result"
        Me.BResult.Width = 0
        '
        'cmdBrowseBankDetails
        '
        Me.cmdBrowseBankDetails.Location = New System.Drawing.Point(4, 5)
        Me.cmdBrowseBankDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowseBankDetails.Name = "cmdBrowseBankDetails"
        Me.cmdBrowseBankDetails.Size = New System.Drawing.Size(100, 28)
        Me.cmdBrowseBankDetails.TabIndex = 20
        Me.cmdBrowseBankDetails.Text = "Browse..."
        Me.cmdBrowseBankDetails.UseVisualStyleBackColor = True
        '
        'lblDateFormat
        '
        Me.lblDateFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateFormat.AutoSize = True
        Me.lblDateFormat.Location = New System.Drawing.Point(1025, 346)
        Me.lblDateFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateFormat.Name = "lblDateFormat"
        Me.lblDateFormat.Size = New System.Drawing.Size(86, 17)
        Me.lblDateFormat.TabIndex = 9
        Me.lblDateFormat.Text = "Date Format"
        '
        'txtDateFormatDate
        '
        Me.txtDateFormatDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateFormatDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFormatDate.Location = New System.Drawing.Point(1021, 367)
        Me.txtDateFormatDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDateFormatDate.Name = "txtDateFormatDate"
        Me.txtDateFormatDate.Size = New System.Drawing.Size(292, 23)
        Me.txtDateFormatDate.TabIndex = 8
        Me.txtDateFormatDate.Text = "d/M/yyyy"
        '
        'txtLog
        '
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.Location = New System.Drawing.Point(4, 4)
        Me.txtLog.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(992, 106)
        Me.txtLog.TabIndex = 11
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveSettings, Me.mnuExternalPayrollDashboard})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1319, 32)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuSaveSettings
        '
        Me.mnuSaveSettings.Image = CType(resources.GetObject("mnuSaveSettings.Image"), System.Drawing.Image)
        Me.mnuSaveSettings.Name = "mnuSaveSettings"
        Me.mnuSaveSettings.Size = New System.Drawing.Size(135, 28)
        Me.mnuSaveSettings.Text = "Save Settings"
        '
        'mnuExternalPayrollDashboard
        '
        Me.mnuExternalPayrollDashboard.Image = CType(resources.GetObject("mnuExternalPayrollDashboard.Image"), System.Drawing.Image)
        Me.mnuExternalPayrollDashboard.Name = "mnuExternalPayrollDashboard"
        Me.mnuExternalPayrollDashboard.Size = New System.Drawing.Size(234, 28)
        Me.mnuExternalPayrollDashboard.Text = "External Payroll Dashboard..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.TabDelimit
        Me.PictureBox1.Location = New System.Drawing.Point(1021, 457)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(293, 304)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'chkEnableNotifications
        '
        Me.chkEnableNotifications.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEnableNotifications.AutoSize = True
        Me.chkEnableNotifications.Location = New System.Drawing.Point(1026, 399)
        Me.chkEnableNotifications.Margin = New System.Windows.Forms.Padding(4)
        Me.chkEnableNotifications.Name = "chkEnableNotifications"
        Me.chkEnableNotifications.Size = New System.Drawing.Size(155, 21)
        Me.chkEnableNotifications.TabIndex = 13
        Me.chkEnableNotifications.Text = "Enable Notifications"
        Me.chkEnableNotifications.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPath, Me.lblRecords, Me.LoadProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 671)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1319, 35)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblPath
        '
        Me.lblPath.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(41, 29)
        Me.lblPath.Text = "Path"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(62, 29)
        Me.lblRecords.Text = "Records"
        '
        'LoadProgressBar
        '
        Me.LoadProgressBar.Name = "LoadProgressBar"
        Me.LoadProgressBar.Size = New System.Drawing.Size(133, 27)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 32)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.HelpTab)
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 640)
        Me.SplitContainer1.SplitterDistance = 492
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 15
        '
        'HelpTab
        '
        Me.HelpTab.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.HelpTab.Controls.Add(Me.Log)
        Me.HelpTab.Controls.Add(Me.DateNotes)
        Me.HelpTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpTab.Location = New System.Drawing.Point(0, 0)
        Me.HelpTab.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpTab.Name = "HelpTab"
        Me.HelpTab.SelectedIndex = 0
        Me.HelpTab.Size = New System.Drawing.Size(1008, 143)
        Me.HelpTab.TabIndex = 0
        '
        'Log
        '
        Me.Log.Controls.Add(Me.txtLog)
        Me.Log.Location = New System.Drawing.Point(4, 4)
        Me.Log.Margin = New System.Windows.Forms.Padding(4)
        Me.Log.Name = "Log"
        Me.Log.Padding = New System.Windows.Forms.Padding(4)
        Me.Log.Size = New System.Drawing.Size(1000, 114)
        Me.Log.TabIndex = 0
        Me.Log.Text = "Log"
        Me.Log.UseVisualStyleBackColor = True
        '
        'DateNotes
        '
        Me.DateNotes.Controls.Add(Me.txtNotes)
        Me.DateNotes.Location = New System.Drawing.Point(4, 4)
        Me.DateNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.DateNotes.Name = "DateNotes"
        Me.DateNotes.Padding = New System.Windows.Forms.Padding(4)
        Me.DateNotes.Size = New System.Drawing.Size(1000, 114)
        Me.DateNotes.TabIndex = 1
        Me.DateNotes.Text = "Date Notes"
        Me.DateNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(4, 4)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ReadOnly = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(992, 106)
        Me.txtNotes.TabIndex = 1
        Me.txtNotes.Text = resources.GetString("txtNotes.Text")
        '
        'SkipHeaderRow
        '
        Me.SkipHeaderRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SkipHeaderRow.AutoSize = True
        Me.SkipHeaderRow.Checked = True
        Me.SkipHeaderRow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SkipHeaderRow.Location = New System.Drawing.Point(1031, 431)
        Me.SkipHeaderRow.Margin = New System.Windows.Forms.Padding(4)
        Me.SkipHeaderRow.Name = "SkipHeaderRow"
        Me.SkipHeaderRow.Size = New System.Drawing.Size(139, 21)
        Me.SkipHeaderRow.TabIndex = 16
        Me.SkipHeaderRow.Text = "Skip Header Row"
        Me.SkipHeaderRow.UseVisualStyleBackColor = True
        '
        'CurrentInformationControl1
        '
        Me.CurrentInformationControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CurrentInformationControl1.BackColor = System.Drawing.Color.White
        Me.CurrentInformationControl1.Location = New System.Drawing.Point(1021, 1)
        Me.CurrentInformationControl1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.CurrentInformationControl1.Name = "CurrentInformationControl1"
        Me.CurrentInformationControl1.Size = New System.Drawing.Size(292, 336)
        Me.CurrentInformationControl1.TabIndex = 1
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Employee #"
        Me.DataGridViewTextBoxColumn16.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 55
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Email"
        Me.DataGridViewTextBoxColumn17.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 120
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Employee #"
        Me.DataGridViewTextBoxColumn18.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 90
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "Leave Type"
        Me.DataGridViewTextBoxColumn19.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 90
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Leave Balances"
        Me.DataGridViewTextBoxColumn20.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 120
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "Employee #"
        Me.DataGridViewTextBoxColumn21.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 90
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "Monthly Repayment"
        Me.DataGridViewTextBoxColumn22.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 140
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "Balance"
        Me.DataGridViewTextBoxColumn23.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 70
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "Employee #"
        Me.DataGridViewTextBoxColumn24.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 125
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn25.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 120
        '
        'frmBulkUploader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1319, 706)
        Me.Controls.Add(Me.SkipHeaderRow)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.chkEnableNotifications)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblDateFormat)
        Me.Controls.Add(Me.CurrentInformationControl1)
        Me.Controls.Add(Me.txtDateFormatDate)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmBulkUploader"
        Me.Text = "Bulk Uploader"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.Employees.ResumeLayout(False)
        Me.Employees.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StartDate.ResumeLayout(False)
        Me.StartDate.PerformLayout()
        Me.Contactetails.ResumeLayout(False)
        Me.Addresses.ResumeLayout(False)
        Me.LeaveApplications.ResumeLayout(False)
        Me.LeaveApplications.PerformLayout()
        Me.LeaveBalances.ResumeLayout(False)
        Me.LoanSchedule.ResumeLayout(False)
        Me.LoanBalances.ResumeLayout(False)
        Me.BenefitsDeductions.ResumeLayout(False)
        Me.BenefitsDeductions.PerformLayout()
        Me.BankDetails.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.HelpTab.ResumeLayout(False)
        Me.Log.ResumeLayout(False)
        Me.Log.PerformLayout()
        Me.DateNotes.ResumeLayout(False)
        Me.DateNotes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
