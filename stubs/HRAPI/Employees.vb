' Stand-in for the HR program's HRAPI library: employees, positions, business units, history, payroll.

Public Class CEmployeeDetails

    Public CandidateID As Integer
    Public EmployeeNumber As String = ""
    Public MobileNumber As String = ""
    Public BusinessUnitID As Integer
    Public JCode As Integer
    Public FCode As Integer
    ''' <summary>The open employment history row, 0 if none.</summary>
    Public EmploymentID As Integer
    ''' <summary>Days since the open employment history row's start date, 0 if none.</summary>
    Public DaysOfService As Integer

    Public Sub New()
    End Sub

    Public Sub New(employeeNumber As String)
        Dim Employee As DataRow = Row("SELECT e.CandidateID, e.EmployeeNumber, e.MobileNumber, e.BusinessUnitID, e.Jcode, j.FCode FROM Employees e LEFT JOIN JobTitles j ON j.Jcode = e.Jcode WHERE e.EmployeeNumber = @p0", employeeNumber)
        If Employee Is Nothing Then Return
        CandidateID = CInt(Employee(0))
        Me.EmployeeNumber = Text(Employee(1))
        MobileNumber = Text(Employee(2))
        BusinessUnitID = CInt(Number(Employee(3)))
        JCode = CInt(Number(Employee(4)))
        FCode = CInt(Number(Employee(5)))
        Dim History As DataRow = Row("SELECT EmploymentID, StartDate FROM EmploymentHistory WHERE CandidateID = @p0 AND EndDate IS NULL ORDER BY EmploymentID DESC", CandidateID)
        If History Is Nothing Then Return
        EmploymentID = CInt(History(0))
        If Not IsDBNull(History(1)) Then DaysOfService = (Date.Today - DateValue(History(1))).Days
    End Sub

End Class

Public Class CRecords

    Public CandidateID As Integer
    Public Firstname As String
    Public Surname As String
    Public DateofBirth As Date
    Public Gender As String
    Public MaritalStatus As String
    Public MobileNumber As String
    Public Email As String
    Public BusinessUnitID As Integer
    Public Jcode As Integer

    ''' <summary>Inserts a new employee when CandidateID is 0 and sets CandidateID, else updates.</summary>
    Public Sub Save()
        Dim Values As Object() = {Firstname, Surname, DateofBirth, Gender, MaritalStatus, MobileNumber, Email, BusinessUnitID, Jcode, CandidateID}
        If CandidateID = 0 Then
            CandidateID = Insert("INSERT INTO Employees (Firstname, Surname, DateofBirth, Gender, MaritalStatus, MobileNumber, Email, BusinessUnitID, Jcode) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", Values)
        Else
            Execute("UPDATE Employees SET Firstname = @p0, Surname = @p1, DateofBirth = @p2, Gender = @p3, MaritalStatus = @p4, MobileNumber = @p5, Email = @p6, BusinessUnitID = @p7, Jcode = @p8 WHERE CandidateID = @p9", Values)
        End If
    End Sub

    Public Sub AddEmployeeNumber(candidateID As Integer, employeeNumber As String)
        Execute("UPDATE Employees SET EmployeeNumber = @p1 WHERE CandidateID = @p0", candidateID, employeeNumber)
    End Sub

    Public Sub SaveID(candidateID As Integer, idNumber As String)
        Execute("UPDATE Employees SET IDNumber = @p1 WHERE CandidateID = @p0", candidateID, idNumber)
    End Sub

    Public Sub SaveDriversLicence(candidateID As Integer, licence As String)
        Execute("UPDATE Employees SET DriversLicence = @p1 WHERE CandidateID = @p0", candidateID, licence)
    End Sub

    Public Sub UpdatePosition(candidateID As Integer, jcode As Integer)
        Execute("UPDATE Employees SET Jcode = @p1 WHERE CandidateID = @p0", candidateID, jcode)
    End Sub

    Public Sub UpdateSupervisor(candidateID As Integer, supervisorID As Integer)
        Execute("UPDATE Employees SET SupervisorID = @p1 WHERE CandidateID = @p0", candidateID, supervisorID)
    End Sub

End Class

Public Class CJobTitles

    ''' <summary>0 when the title is unknown.</summary>
    Public Jcode As Integer

    Public Sub New(title As String)
        Jcode = IdByName("JobTitles", "Jcode", "Title", title)
    End Sub

End Class

Public Class CBusinessUnitMapping

    ''' <summary>0 when the name is not mapped.</summary>
    Public BusinessUnitID As Integer

    Public Sub New()
    End Sub

    Public Sub New(name As String)
        BusinessUnitID = IdByName("BusinessUnits", "BusinessUnitID", "Name", name)
    End Sub

    ''' <summary>Binds the business units to the combo box, with an Integer value.</summary>
    Public Sub List(userID As Integer, ByRef cbo As ComboBox)
        Dim Units As New DataTable
        Units.Columns.Add("BusinessUnitID", GetType(Integer))
        Units.Columns.Add("Name", GetType(String))
        For Each Unit As DataRow In Query("SELECT BusinessUnitID, Name FROM BusinessUnits ORDER BY Name").Rows
            Units.Rows.Add(CInt(Unit(0)), Text(Unit(1)))
        Next
        cbo.DisplayMember = "Name"
        cbo.ValueMember = "BusinessUnitID"
        cbo.DataSource = Units
    End Sub

End Class

Public Class CEmploymentHistory

    Public EmploymentID As Integer
    Public CandidateID As Integer
    Public Jcode As Integer
    Public BusinessUnitID As Integer
    Public StartDate As Date
    Public EndDate As Date
    Public EndDateKnown As Boolean

    Public Sub New()
    End Sub

    Public Sub New(employmentID As Integer)
        Dim History As DataRow = Row("SELECT EmploymentID, CandidateID, Jcode, BusinessUnitID, StartDate, EndDate FROM EmploymentHistory WHERE EmploymentID = @p0", employmentID)
        If History Is Nothing Then Return
        Me.EmploymentID = CInt(History(0))
        CandidateID = CInt(History(1))
        Jcode = CInt(Number(History(2)))
        BusinessUnitID = CInt(Number(History(3)))
        StartDate = DateValue(History(4))
        EndDate = DateValue(History(5))
        EndDateKnown = Not IsDBNull(History(5))
    End Sub

    ''' <summary>Inserts when EmploymentID is 0 (leaving it 0), else updates; the end date is not written.</summary>
    Public Sub Save()
        If EmploymentID = 0 Then
            Execute("INSERT INTO EmploymentHistory (CandidateID, Jcode, BusinessUnitID, StartDate) VALUES (@p0, @p1, @p2, @p3)", CandidateID, Jcode, BusinessUnitID, StartDate)
        Else
            Execute("UPDATE EmploymentHistory SET CandidateID = @p0, Jcode = @p1, BusinessUnitID = @p2, StartDate = @p3 WHERE EmploymentID = @p4", CandidateID, Jcode, BusinessUnitID, StartDate, EmploymentID)
        End If
    End Sub

    Public Sub SaveWithEndDate()
        If EmploymentID = 0 Then
            Execute("INSERT INTO EmploymentHistory (CandidateID, Jcode, BusinessUnitID, StartDate, EndDate) VALUES (@p0, @p1, @p2, @p3, @p4)", CandidateID, Jcode, BusinessUnitID, StartDate, EndDate)
        Else
            Execute("UPDATE EmploymentHistory SET CandidateID = @p0, Jcode = @p1, BusinessUnitID = @p2, StartDate = @p3, EndDate = @p4 WHERE EmploymentID = @p5", CandidateID, Jcode, BusinessUnitID, StartDate, EndDate, EmploymentID)
        End If
    End Sub

End Class

Public Class CPayroll

    ''' <summary>The employee's id when the employee exists, else 0.</summary>
    Public CandidateID As Integer
    Public DateOfEngagement As Date
    Public BasicSalary As Double
    Public Bank As String
    Public BranchCode As String
    Public AccountNumber As String
    Public TaxNumber As String

    Public Sub New()
    End Sub

    Public Sub New(employeeNumber As String)
        Dim Employee As DataRow = Row("SELECT e.CandidateID, p.DateOfEngagement, p.BasicSalary, p.Bank, p.BranchCode, p.AccountNumber, p.TaxNumber FROM Employees e LEFT JOIN Payroll p ON p.CandidateID = e.CandidateID WHERE e.EmployeeNumber = @p0", employeeNumber)
        If Employee Is Nothing Then Return
        CandidateID = CInt(Employee(0))
        DateOfEngagement = DateValue(Employee(1))
        BasicSalary = Number(Employee(2))
        Bank = Text(Employee(3))
        BranchCode = Text(Employee(4))
        AccountNumber = Text(Employee(5))
        TaxNumber = Text(Employee(6))
    End Sub

    Public Sub Save()
        Execute("INSERT OR IGNORE INTO Payroll (CandidateID) VALUES (@p0)", CandidateID)
        Execute("UPDATE Payroll SET DateOfEngagement = @p1, Bank = @p2, BranchCode = @p3, AccountNumber = @p4, TaxNumber = @p5 WHERE CandidateID = @p0", CandidateID, DateOfEngagement, Bank, BranchCode, AccountNumber, TaxNumber)
    End Sub

    Public Sub SaveBasicSalary()
        Execute("INSERT OR IGNORE INTO Payroll (CandidateID) VALUES (@p0)", CandidateID)
        Execute("UPDATE Payroll SET BasicSalary = @p1 WHERE CandidateID = @p0", CandidateID, BasicSalary)
    End Sub

End Class

Public Class CEmployees

    Public Sub List(ByRef lvw As ListView, businessUnitID As Integer)
        FillList(lvw, EmployeeColumns & "WHERE e.BusinessUnitID = @p0 ORDER BY e.EmployeeNumber", businessUnitID)
    End Sub

End Class

Public Class CSupervisors

    Public Sub List(ByRef lvw As ListView)
        FillList(lvw, EmployeeColumns & "WHERE e.CandidateID IN (SELECT SupervisorID FROM Employees) ORDER BY e.EmployeeNumber")
    End Sub

End Class

Public Class CSubordinates

    Public Sub List(ByRef lvw As ListView, supervisorID As Integer)
        FillList(lvw, EmployeeColumns & "WHERE e.SupervisorID = @p0 ORDER BY e.EmployeeNumber", supervisorID)
    End Sub

End Class
