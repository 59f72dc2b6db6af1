' The contact details, addresses and leave balances imports, which go to SQL Server. Each
' test starts the SQL Server stand-in on a free port, on the test's own database, and stops it after.
Imports System.Diagnostics

Public Class SqlServerTests
    Inherits HostTest
    Implements IDisposable

    Private ReadOnly Server As Process

    ''' <summary>
    ''' Reading the address back before the constructor returns means every test body already has
    ''' the connection string when it opens the uploader.
    ''' </summary>
    Public Sub New()
        ' The path is wrapped in quotes so a base directory with spaces stays one argument. Shell
        ' execute must be off for standard output to be redirected, and that redirect is what lets
        ' the address be read back.
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServerStandIn.exe") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Start.EnvironmentVariables("HRAPI_SQLSERVER_PORT") = "0"
        Server = Process.Start(Start)
        ' It prints "Listening on 127.0.0.1,<port>".
        Dim Address As String = Server.StandardOutput.ReadLine().Split(" "c).Last()
        Environment.SetEnvironmentVariable("HRAPI_SQLSERVER", "Server=" & Address & ";Database=HR;User Id=hr;Password=hr;Encrypt=false")
    End Sub

    ''' <summary>
    ''' The server is killed, and its exit is awaited before its handle is disposed. Only then does
    ''' the base cleanup run.
    ''' </summary>
    Private Sub StopServer() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        Server.Dispose()
        MyBase.Dispose()
    End Sub

    <Fact>
    Sub ContactDetailsUpdateEmailAndMobile()
        Dim Uploader = OpenUploader()
        Uploader.TabControl1.SelectedTab = Uploader.Contactetails
        Browse(Uploader.cmdBrowseEmails, WriteFile("E002|pieter@new.example.com|0839990002"))
        Uploader.cmdImportEmails.PerformClick()
        Assert.Equal("Imported", Uploader.lvwEmails.Items(0).SubItems(4).Text)
        Assert.Equal("pieter@new.example.com 0839990002", Scalar("SELECT Email || ' ' || MobileNumber FROM Employees WHERE CandidateID = 2"))
    End Sub

    <Fact>
    Sub AddressesAreSavedByTheirProcedure()
        Dim Uploader = OpenUploader()
        Uploader.TabControl1.SelectedTab = Uploader.Addresses
        Browse(Uploader.cmdBrowseAddress, WriteFile("E003|12 Long Street, Cape Town"))
        Uploader.cmdImportAddress.PerformClick()
        Assert.Equal("Imported", Uploader.lvwAddresses.Items(0).SubItems(3).Text)
        Assert.Equal("12 Long Street, Cape Town", Scalar("SELECT Address FROM Employees WHERE CandidateID = 3"))
    End Sub

    <Fact>
    Sub LeaveBalanceIsAddedThenSet()
        Dim Uploader = OpenUploader()
        Uploader.TabControl1.SelectedTab = Uploader.LeaveBalances
        ' The two rows are for the same employee, and their leave names differ only in case, so
        ' the second row should land on the same balance as the first.
        Browse(Uploader.cmdBrowseBalances, WriteFile("E002|Annual|15", "E002|annual|12"))
        Uploader.cmdImportBalances.PerformClick()
        Assert.Equal("Imported Imported", String.Join(" ", Uploader.lvwLeaveBalances.Items.Cast(Of ListViewItem).Select(Function(Row) Row.SubItems(4).Text)))
        ' A count of 1 shows that the second row added no new balance, and 12.0 shows that it
        ' replaced the 15.
        Assert.Equal("1 12.0", Scalar("SELECT COUNT(*) || ' ' || MAX(Balance) FROM LeaveBalances WHERE CandidateID = 2 AND LeaveID = 1"))
    End Sub

    <Fact>
    Sub RowTheServerRefusesShowsFailedAndItsMessage()
        ' The procedure is removed before the uploader opens, so the uploader's call fails on the
        ' server. The test expects that failure to appear both in the row status and in the log.
        Scalar("DELETE FROM Procedures WHERE Name = 'proc_update_leave_balance'")
        Dim Uploader = OpenUploader()
        Uploader.TabControl1.SelectedTab = Uploader.LeaveBalances
        Browse(Uploader.cmdBrowseBalances, WriteFile("E002|Sick|3"))
        Uploader.cmdImportBalances.PerformClick()
        Assert.Equal("Failed", Uploader.lvwLeaveBalances.Items(0).SubItems(4).Text)
        Assert.Contains("Could not find stored procedure 'proc_update_leave_balance'", Uploader.txtLog.Text)
        ' The expected value is a Long to match the 64-bit count. The failed call must leave no
        ' balance row behind.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM LeaveBalances"))
    End Sub

End Class
