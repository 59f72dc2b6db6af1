' The uploader opens behind its permission check and imports a full employee file.

Public Class OpenTests
    Inherits HostTest

    ''' <summary>Runs the host's call to Fill, acting on the window once it shows, then closing it.</summary>
    Private Sub RunFill(Act As Action(Of frmBulkUploader))
        ' The windows that are already open are remembered, so the finder only picks the uploader
        ' that this call to Fill opens, not one left from before.
        Dim Earlier As List(Of frmBulkUploader) = Application.OpenForms.OfType(Of frmBulkUploader).ToList()
        Using WhenShown(Function() Application.OpenForms.OfType(Of frmBulkUploader).Except(Earlier).FirstOrDefault(),
                        Sub(Shown)
                            ' The action runs while the window is still open. Closing the window
                            ' afterwards lets Fill return, so the Using block can end.
                            Act(CType(Shown, frmBulkUploader))
                            Shown.Close()
                        End Sub)
            ' No Form is passed here, and Fill must return 0 once the window has been closed.
            Assert.Equal(0, MainEntry.Fill(Nothing))
        End Using
    End Sub

    <Fact>
    Sub OpensWithTheHostSettings()
        ' The values are copied out inside the action, because the window is closed right after
        ' it. They are asserted only once RunFill has returned.
        Dim Tabs As Integer, Notifications As Boolean, DateFormat As String = ""
        RunFill(Sub(Uploader)
                    Tabs = Uploader.TabControl1.TabPages.Count
                    Notifications = Uploader.chkEnableNotifications.Checked
                    DateFormat = Uploader.txtDateFormatDate.Text
                End Sub)
        ' The default settings give ten tabs. The loans test below expects 8, which is the two
        ' loan tabs fewer.
        Assert.Equal(10, Tabs)
        Assert.True(Notifications)
        Assert.Equal(Global.BulkUploader.My.Settings.DateFormat, DateFormat)
    End Sub

    <Fact>
    Sub LoansDisabledRemovesTheLoanTabsAndHiddenDashboardHidesItsMenu()
        ' Both settings are written to the database before Fill, so the uploader finds them when
        ' it opens.
        Dim Settings As New HRAPI.CSettings
        Settings.Save(HRAPI.MySettingsProperty.LoansEnabled, "false")
        Settings.Save(HRAPI.MySettingsProperty.HideExternalDashboard, "True")
        Dim Pages As String() = Nothing, DashboardVisible As Boolean = True
        RunFill(Sub(Uploader)
                    Pages = Uploader.TabControl1.TabPages.Cast(Of TabPage).Select(Function(Page) Page.Name).ToArray()
                    DashboardVisible = Uploader.mnuExternalPayrollDashboard.Visible
                End Sub)
        Assert.DoesNotContain("LoanSchedule", Pages)
        Assert.DoesNotContain("LoanBalances", Pages)
        Assert.Equal(8, Pages.Length)
        Assert.False(DashboardVisible)
    End Sub

    <Fact>
    Sub UserWithoutPermissionHasItClosed()
        ' The test uses user 99 as a user without the permission, so the denial message box is
        ' expected to show.
        Environment.SetEnvironmentVariable("HRAPI_USER", "99")
        Dim Denied As Boolean = False
        WhenDialogShows(Sub(Box)
                            Denied = True
                            Box.Close()
                        End Sub)
        Dim Poll As New Timer With {.Interval = 3000}
        AddHandler Poll.Tick, Sub()
                                  Poll.Stop()
                                  Application.OpenForms.OfType(Of frmBulkUploader).FirstOrDefault()?.Close()
                              End Sub
        ' Fill is timed: for a denied user, the window must be closed and Fill must return within
        ' three seconds.
        Dim Started As Date = Date.Now
        MainEntry.Fill(Nothing)
        Poll.Dispose()
        Assert.True(Denied)
        Assert.True(Date.Now - Started < TimeSpan.FromSeconds(3), "the window stayed open")
    End Sub

End Class

Public Class EmployeeTests
    Inherits HostTest

    <Fact>
    Sub FullFileImportsEveryField()
        Dim Uploader = OpenUploader()
        ' The fields are pipe-separated, and dates are read day first, so 1/2/1990 is stored as
        ' 1990-02-01 and 28/2/2021 as 2021-02-28.
        Browse(Uploader.cmdEmployeeBrowse, WriteFile("E100|Jane|Doe|1/2/1990|F|9001010001|DL77|Married|0825550100|jane@example.com|Sales Clerk|1/3/2020|28/2/2021|30000|Sales"))
        ' An empty log after browsing means every field passed the checks, which is what enables
        ' Import.
        Assert.Equal("", Uploader.txtLog.Text)
        Assert.True(Uploader.cmdEmployeeImport.Enabled)
        Uploader.cmdEmployeeImport.PerformClick()
        ' The file's 15 fields fill sub-items 0 to 14, so the status is sub-item 15.
        Assert.Equal("Imported", Uploader.lvwEmployees.Items(0).SubItems(15).Text)
        Dim Id = Scalar("SELECT CandidateID FROM Employees WHERE EmployeeNumber = 'E100'")
        ' F is stored as Female. The values 3 and 2 are the ids expected for the position Sales
        ' Clerk and the unit Sales.
        Assert.Equal("Jane Doe 1990-02-01 Female 9001010001 DL77 3 2", Scalar("SELECT Firstname || ' ' || Surname || ' ' || DateofBirth || ' ' || Gender || ' ' || IDNumber || ' ' || DriversLicence || ' ' || Jcode || ' ' || BusinessUnitID FROM Employees WHERE CandidateID = " & Id))
        Assert.Equal("Married", Scalar("SELECT MaritalStatus FROM Employees WHERE CandidateID = " & Id))
        Assert.Equal("2020-03-01 2021-02-28", Scalar("SELECT StartDate || ' ' || EndDate FROM EmploymentHistory WHERE CandidateID = " & Id))
        ' BasicSalary comes back as a Double, so the expected value is written as 30000.0.
        Assert.Equal(30000.0, Scalar("SELECT BasicSalary FROM Payroll WHERE CandidateID = " & Id))
    End Sub

    <Fact>
    Sub BadRowsAreLoggedAndKeepImportDisabled()
        Dim Uploader = OpenUploader()
        Browse(Uploader.cmdEmployeeBrowse, WriteFile("E101|Ann|Lee|31/31/1990|F|1|2|Single|3|a@b.c|Pilot|1/3/2020||lots|Nowhere"))
        Assert.Contains("Check Dates Line 2", Uploader.txtLog.Text)
        Assert.Contains("Check Position Line 2", Uploader.txtLog.Text)
        Assert.Contains("Check Numeric Value Line 2", Uploader.txtLog.Text)
        Assert.Contains("Check Business Unit Line 2", Uploader.txtLog.Text)
        ' A single bad row is enough to keep Import disabled.
        Assert.False(Uploader.cmdEmployeeImport.Enabled)
    End Sub

End Class
