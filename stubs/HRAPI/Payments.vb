' Stand-in for the HR program's HRAPI library: leave, loans and the external payroll import tables.

Public Class CLeaveType

    ''' <summary>0 when the leave type is unknown.</summary>
    Public Function GetLeaveTypeID(name As String) As Integer
        Return IdByName("LeaveTypes", "LeaveID", "Name", name)
    End Function

End Class

Public Class CLeaveApplications

    Public LeaveID As Integer
    Public CandidateID As Integer
    Public ContactNumber As String
    Public StartDate As Date
    Public EndDate As Date
    Public Days As Double
    Public CashValue As Double
    Public LeaveApplicationID As Integer

    Public Sub Add(show As Boolean)
        LeaveApplicationID = Insert("INSERT INTO LeaveApplications (LeaveID, CandidateID, ContactNumber, StartDate, EndDate, Days, CashValue) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", LeaveID, CandidateID, ContactNumber, StartDate, EndDate, Days, CashValue)
        If show Then Call New CErrors().Log("Leave application " & LeaveApplicationID & " added.", False)
    End Sub

    Public Sub Approve(id As Integer, show As Boolean)
        Execute("UPDATE LeaveApplications SET Approved = 1 WHERE LeaveApplicationID = @p0", id)
        If show Then Call New CErrors().Log("Leave application " & id & " approved.", False)
    End Sub

End Class

Public Class CLoans

    ''' <summary>0 when the loan type is unknown.</summary>
    Public Function GetLoanTypeID(name As String) As Integer
        Return IdByName("LoanTypes", "LoanTypeID", "Name", name)
    End Function

    ''' <summary>Sets the balance and monthly repayment of the employee's latest loan.</summary>
    Public Sub UpdateBalanceAndMonthRepayment(id As Integer, balance As Double, monthlyRepayment As Double)
        Execute("UPDATE Loans SET LoanBalance = @p1, MonthlyRepayment = @p2 WHERE LoanID = (SELECT MAX(LoanID) FROM Loans WHERE CandidateID = @p0)", id, balance, monthlyRepayment)
    End Sub

End Class

Public Class CLoanUpload

    Public CandidateID As Integer
    Public LoanTypeID As Integer
    Public Amount As Double
    Public ApplicationDate As Date
    Public Instalment As Double
    Public TotalInterest As Double
    Public MonthlyInterest As Double
    Public PaymentsMade As Double
    Public LoanBalance As Double
    Public MonthlyInstalmentsLeft As Integer

    Public Sub Save()
        Execute("INSERT INTO Loans (CandidateID, LoanTypeID, Amount, ApplicationDate, Instalment, TotalInterest, MonthlyInterest, PaymentsMade, LoanBalance, MonthlyInstalmentsLeft, MonthlyRepayment) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p4)", CandidateID, LoanTypeID, Amount, ApplicationDate, Instalment, TotalInterest, MonthlyInterest, PaymentsMade, LoanBalance, MonthlyInstalmentsLeft)
    End Sub

End Class

Public Class CImportEarnings

    Public Code As String
    Public Earning As String
    Public EmployeeNumber As String

    Public Sub Save()
        Execute("INSERT INTO ImportEarnings (EmployeeNumber, Code, Earning) VALUES (@p0, @p1, @p2)", EmployeeNumber, Code, Earning)
    End Sub

End Class

Public Class CImportDeductions

    Public Code As String
    Public Deduction As String
    Public EmployeeNumber As String

    Public Sub Save()
        Execute("INSERT INTO ImportDeductions (EmployeeNumber, Code, Deduction) VALUES (@p0, @p1, @p2)", EmployeeNumber, Code, Deduction)
    End Sub

End Class
