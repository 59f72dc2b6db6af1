-- Stand-in for the HR program's database: the schema and a small seed for the HRAPI stand-in
-- (stubs/HRAPI) and the SQL Server stand-in. HRAPI runs it when its SQLite file is missing.

CREATE TABLE BusinessUnits (BusinessUnitID INTEGER PRIMARY KEY, Name TEXT NOT NULL, HeadOfDepartmentID INTEGER);
CREATE TABLE JobTitles (Jcode INTEGER PRIMARY KEY, Title TEXT NOT NULL, FCode INTEGER NOT NULL DEFAULT 0);
CREATE TABLE Employees (CandidateID INTEGER PRIMARY KEY, EmployeeNumber TEXT, Firstname TEXT, Surname TEXT,
  DateofBirth TEXT, Gender TEXT, MaritalStatus TEXT, MobileNumber TEXT, Email TEXT, BusinessUnitID INTEGER,
  Jcode INTEGER, IDNumber TEXT, DriversLicence TEXT, SupervisorID INTEGER, Address TEXT);
CREATE TABLE EmploymentHistory (EmploymentID INTEGER PRIMARY KEY, CandidateID INTEGER NOT NULL, Jcode INTEGER,
  BusinessUnitID INTEGER, StartDate TEXT, EndDate TEXT);
CREATE TABLE Payroll (CandidateID INTEGER PRIMARY KEY, DateOfEngagement TEXT, BasicSalary REAL, Bank TEXT,
  BranchCode TEXT, AccountNumber TEXT, TaxNumber TEXT);
CREATE TABLE LeaveTypes (LeaveID INTEGER PRIMARY KEY, Name TEXT NOT NULL);
CREATE TABLE LeaveApplications (LeaveApplicationID INTEGER PRIMARY KEY, LeaveID INTEGER, CandidateID INTEGER,
  ContactNumber TEXT, StartDate TEXT, EndDate TEXT, Days REAL, CashValue REAL, Approved INTEGER NOT NULL DEFAULT 0);
CREATE TABLE LeaveBalances (CandidateID INTEGER NOT NULL, LeaveID INTEGER NOT NULL, Balance REAL,
  PRIMARY KEY (CandidateID, LeaveID));
CREATE TABLE LoanTypes (LoanTypeID INTEGER PRIMARY KEY, Name TEXT NOT NULL);
CREATE TABLE Loans (LoanID INTEGER PRIMARY KEY, CandidateID INTEGER, LoanTypeID INTEGER, Amount REAL,
  ApplicationDate TEXT, Instalment REAL, TotalInterest REAL, MonthlyInterest REAL, PaymentsMade REAL,
  LoanBalance REAL, MonthlyInstalmentsLeft INTEGER, MonthlyRepayment REAL);
CREATE TABLE ImportEarnings (ImportID INTEGER PRIMARY KEY, EmployeeNumber TEXT, Code TEXT, Earning TEXT);
CREATE TABLE ImportDeductions (ImportID INTEGER PRIMARY KEY, EmployeeNumber TEXT, Code TEXT, Deduction TEXT);
CREATE TABLE PayrollRuns (RunID INTEGER PRIMARY KEY, RunAt TEXT, Earnings INTEGER, Deductions INTEGER);
CREATE TABLE Users (UserID INTEGER PRIMARY KEY, Name TEXT);
CREATE TABLE UserPermissions (UserID INTEGER NOT NULL, Permission INTEGER NOT NULL);
CREATE TABLE Settings (SettingKey INTEGER PRIMARY KEY, Value TEXT);
CREATE TABLE Scripts (ScriptID INTEGER PRIMARY KEY, Name TEXT, Body TEXT NOT NULL);
CREATE TABLE Commands (Name TEXT PRIMARY KEY, Body TEXT NOT NULL);
-- Stored procedures the SQL Server stand-in runs, with @names for their parameters.
CREATE TABLE Procedures (Name TEXT PRIMARY KEY, Body TEXT NOT NULL);

INSERT INTO BusinessUnits VALUES (1, 'Head Office', 1), (2, 'Sales', NULL), (3, 'Operations', NULL);
INSERT INTO JobTitles VALUES (1, 'Managing Director', 10), (2, 'Sales Manager', 20), (3, 'Sales Clerk', 20),
  (4, 'Operator', 30);
INSERT INTO Employees (CandidateID, EmployeeNumber, Firstname, Surname, Gender, MaritalStatus, MobileNumber, Email,
  BusinessUnitID, Jcode, SupervisorID) VALUES
  (1, 'E001', 'Thandi', 'Mokoena', 'Female', 'Married', '0821110001', 'thandi@example.com', 1, 1, NULL),
  (2, 'E002', 'Pieter', 'Naidoo', 'Male', 'Single', '0821110002', 'pieter@example.com', 2, 2, 1),
  (3, 'E003', 'Ayesha', 'Khan', 'Female', 'Single', '0821110003', 'ayesha@example.com', 2, 3, 2),
  (4, 'E004', 'Sipho', 'Dlamini', 'Male', 'Married', '0821110004', 'sipho@example.com', 3, 4, 1);
INSERT INTO EmploymentHistory VALUES (1, 2, 2, 2, '2019-02-01', NULL);
INSERT INTO Payroll VALUES (1, '2015-01-05', 90000, 'First Bank', '250655', '6200001', 'T001'),
  (2, '2019-02-01', 45000, 'First Bank', '250655', '6200002', 'T002');
INSERT INTO LeaveTypes VALUES (1, 'Annual'), (2, 'Sick');
INSERT INTO LoanTypes VALUES (1, 'Staff Loan'), (2, 'Car Loan');
INSERT INTO Loans (CandidateID, LoanTypeID, Amount, ApplicationDate, Instalment, TotalInterest, MonthlyInterest,
  PaymentsMade, LoanBalance, MonthlyInstalmentsLeft, MonthlyRepayment)
  VALUES (2, 1, 12000, '2024-01-10', 1000, 600, 50, 3, 9000, 9, 1000);
INSERT INTO Users VALUES (1, 'admin');
INSERT INTO UserPermissions VALUES (1, 2), (1, 10), (1, 11);
-- 1 default business unit; 54 the managing director's CandidateID; 101-103 the plug-in's flags.
INSERT INTO Settings VALUES (1, '1'), (54, '1'), (101, 'True'), (102, 'False'), (103, 'True');
INSERT INTO Scripts VALUES
  (77, 'Employee Import Data', 'SELECT e.EmployeeNumber, e.Firstname, e.Surname, p.BasicSalary, p.Bank, p.AccountNumber FROM Employees e LEFT JOIN Payroll p ON p.CandidateID = e.CandidateID ORDER BY e.EmployeeNumber'),
  (78, 'Benefit Import Data', 'SELECT EmployeeNumber, Code, Earning FROM ImportEarnings ORDER BY ImportID'),
  (79, 'Deduction Import Data', 'SELECT EmployeeNumber, Code, Deduction FROM ImportDeductions ORDER BY ImportID');
INSERT INTO Commands VALUES
  ('database.testemployeeimportdata', 'SELECT e.EmployeeNumber, e.Firstname, e.Surname, ''No basic salary'' AS Problem FROM Employees e LEFT JOIN Payroll p ON p.CandidateID = e.CandidateID WHERE IFNULL(p.BasicSalary, 0) <= 0 ORDER BY e.EmployeeNumber'),
  ('database.testbenefitimportdata', 'SELECT i.EmployeeNumber, i.Code, i.Earning, CASE WHEN e.CandidateID IS NULL THEN ''Unknown employee'' ELSE ''Not a number'' END AS Problem FROM ImportEarnings i LEFT JOIN Employees e ON e.EmployeeNumber = i.EmployeeNumber WHERE e.CandidateID IS NULL OR NOT (i.Earning GLOB ''*[0-9]*'' AND i.Earning NOT GLOB ''*[^0-9.-]*'')'),
  ('database.testdeductionsimportdata', 'SELECT i.EmployeeNumber, i.Code, i.Deduction, CASE WHEN e.CandidateID IS NULL THEN ''Unknown employee'' ELSE ''Not a number'' END AS Problem FROM ImportDeductions i LEFT JOIN Employees e ON e.EmployeeNumber = i.EmployeeNumber WHERE e.CandidateID IS NULL OR NOT (i.Deduction GLOB ''*[0-9]*'' AND i.Deduction NOT GLOB ''*[^0-9.-]*'')'),
  ('payroll', 'INSERT INTO PayrollRuns (RunAt, Earnings, Deductions) SELECT datetime(''now''), (SELECT COUNT(*) FROM ImportEarnings), (SELECT COUNT(*) FROM ImportDeductions)');
INSERT INTO Procedures VALUES
  ('proc_save_Address', 'UPDATE Employees SET Address = @Address WHERE CandidateID = @CandidateID'),
  ('proc_update_leave_balance', 'INSERT OR REPLACE INTO LeaveBalances (CandidateID, LeaveID, Balance) VALUES (@CandidateID, @LeaveID, @Balance)');
