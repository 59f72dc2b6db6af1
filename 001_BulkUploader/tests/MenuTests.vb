' The uploader's settings, notifications, export and file view, and the external payroll
' dashboard it opens.
Imports System.Runtime.ExceptionServices

''' <summary>
''' Each test opens its own uploader, where it needs one, instead of sharing a field.
''' </summary>
Public Class MenuTests
    Inherits HostTest

    ''' <summary>
    ''' The full fifteen-column employee layout, with the end date column left empty.
    ''' </summary>
    Private Const EmployeeRow As String = "E100|Jane|Doe|1/2/1990|F|9001010001|DL77|Married|0825550100|jane@example.com|Sales Clerk|1/3/2020||30000|Sales"

    ''' <summary>The text of the last window the host opened with that title.</summary>
    Private Function WindowText(Title As String) As String
        ' The last open form with this title must hold exactly one TextBox; its text is returned.
        Return Application.OpenForms.Cast(Of Form).Last(Function(Open) Open.Text = Title).Controls.OfType(Of TextBox).Single().Text
    End Function

    <Fact>
    Sub SaveSettingsKeepsTheDateFormat()
        ' Save writes the setting past this test, and HostTest only reloads unsaved values, so the
        ' earlier format is put back and saved in Finally.
        Dim Earlier As String = Global.BulkUploader.My.Settings.DateFormat
        Try
            Dim Uploader = OpenUploader()
            ' The padded text is expected back trimmed after a save and reload.
            Uploader.txtDateFormatDate.Text = " yyyy-MM-dd "
            Uploader.mnuSaveSettings.PerformClick()
            Global.BulkUploader.My.Settings.Reload()
            Assert.Equal("yyyy-MM-dd", Global.BulkUploader.My.Settings.DateFormat)
            Assert.Contains("Task completed", HostLog())
        Finally
            Global.BulkUploader.My.Settings.DateFormat = Earlier
            Global.BulkUploader.My.Settings.Save()
        End Try
    End Sub

    <Fact>
    Sub NotificationsCheckBoxSavesTheHostSetting()
        Dim Uploader = OpenUploader()
        Uploader.chkEnableNotifications.Checked = False
        ' Changing the checkbox alone stores the host setting as the text "False" or "True" and
        ' logs the change.
        Assert.Equal("False", New HRAPI.CSettings().GetSetting(HRAPI.MySettingsProperty.NotificationsEnabled))
        Assert.Contains("Notification: Disable Notifications", HostLog())
        Uploader.chkEnableNotifications.Checked = True
        Assert.Equal("True", New HRAPI.CSettings().GetSetting(HRAPI.MySettingsProperty.NotificationsEnabled))
        Assert.Contains("Notification: Enable Notifications", HostLog())
    End Sub

    <Fact>
    Sub ExportWritesTheSelectedTabsList()
        Dim Uploader = OpenUploader()
        Browse(Uploader.cmdEmployeeBrowse, WriteFile(EmployeeRow))
        Dim Exported As String = Path.Combine(Folder, "export.txt")
        ' The file dialog that Export opens is modal, so its answer is armed before the click and
        ' the timer fills it in while the click waits.
        PickFile(Exported)
        Uploader.Export.PerformClick()
        Dim Lines As String() = File.ReadAllLines(Exported)
        ' A header line starting "Employee" and then the one loaded row.
        Assert.Equal(2, Lines.Length)
        Assert.StartsWith("Employee", Lines(0))
        Assert.StartsWith("E100" & vbTab & "Jane" & vbTab & "Doe", Lines(1))
    End Sub

    <Fact>
    Sub ClickingThePathShowsTheFile()
        Dim Uploader = OpenUploader()
        Dim Loaded As String = WriteFile(EmployeeRow)
        Browse(Uploader.cmdEmployeeBrowse, Loaded)
        Uploader.lblPath.PerformClick()
        ' The viewer window is titled with the full path and shows the file's text unchanged.
        Assert.Equal(File.ReadAllText(Loaded), WindowText(Loaded))
    End Sub

    <Fact>
    Sub FailuresAreLoggedAndLeaveTheWindowsAsTheyWere()
        ImportRows()
        ' With no file browsed, the click is logged as a failure whose text holds a path separator
        ' followed by Path, and no window titled Path stays open.
        OpenUploader().lblPath.PerformClick()
        Assert.Matches("[/\\]Path\b", HostLog())
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(Open) Open.Text = "Path")
        ' Without this stored command the employee menu fails: the log names the command, no
        ' Report opens, and the grid keeps the 3 earnings rows.
        Scalar("DELETE FROM Commands WHERE Name = 'database.testemployeeimportdata'")
        OnDashboard(Sub(Dashboard)
                        Dashboard.mnuEmployeeImportData.PerformClick()
                        Assert.Contains("No command database.testemployeeimportdata", HostLog())
                        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(Open) Open.Text = "Report")
                        Assert.Equal(3, GridRows(Dashboard).Length)
                    End Sub)
    End Sub

    ''' <summary>Opens the dashboard from the uploader's menu and acts on it while it runs.</summary>
    Private Sub OnDashboard(Act As Action(Of frmExternalPayrollDashboard))
        Dim Uploader = OpenUploader()
        ' An exception thrown inside the timer's handler would surface in the message loop, so it
        ' is captured here and rethrown with its stack after the click returns.
        Dim Failure As ExceptionDispatchInfo = Nothing
        Using WhenShown(Function() Application.OpenForms.OfType(Of frmExternalPayrollDashboard).FirstOrDefault(),
                        Sub(Dashboard)
                            Try
                                Act(CType(Dashboard, frmExternalPayrollDashboard))
                            Catch ex As Exception
                                Failure = ExceptionDispatchInfo.Capture(ex)
                            End Try
                            ' Closing the dashboard whether Act passed or failed lets the menu
                            ' click finish.
                            Dashboard.Close()
                        End Sub)
            Uploader.mnuExternalPayrollDashboard.PerformClick()
        End Using
        Failure?.Throw()
    End Sub

    ''' <summary>The rows the dashboard's grid shows, one string of tab-separated cells each.</summary>
    Private Function GridRows(Dashboard As frmExternalPayrollDashboard) As String()
        ' The grid is taken as the only DataGridView inside the report control.
        Dim Grid As DataGridView = Dashboard.ReportGridControl1.Controls.OfType(Of DataGridView).Single()
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(Row) String.Join(vbTab, Row.Cells.Cast(Of DataGridViewCell).Select(Function(Cell) Cell.Value))).ToArray()
    End Function

    Private Sub ImportRows()
        ' E999 is an unknown employee, and 'ten' and 'x12' are not numbers; both inserts run in
        ' one command.
        Scalar("INSERT INTO ImportEarnings (EmployeeNumber, Code, Earning) VALUES ('E002', 'BON', '500'), ('E999', 'BON', '250'), ('E003', 'OT', 'ten');" &
               "INSERT INTO ImportDeductions (EmployeeNumber, Code, Deduction) VALUES ('E002', 'MED', 'x12')")
    End Sub

    <Fact>
    Sub DashboardOpensOnTheImportedEarnings()
        ImportRows()
        ' The grid opens on the earnings in the order they were inserted.
        OnDashboard(Sub(Dashboard) Assert.Equal({"E002" & vbTab & "BON" & vbTab & "500", "E999" & vbTab & "BON" & vbTab & "250", "E003" & vbTab & "OT" & vbTab & "ten"}, GridRows(Dashboard)))
    End Sub

    <Fact>
    Sub UpdatePayrollRunsTheStoredPayrollCommand()
        ImportRows()
        OnDashboard(Sub(Dashboard) Dashboard.mnuUpdatePayroll.PerformClick())
        ' The task is completed only once the command has run.
        Dim Log As String = HostLog()
        ' IndexOf returns -1 when the line is missing, which InRange rejects, so this checks both
        ' presence and order.
        Assert.InRange(Log.IndexOf("WACommandPrompt ran payroll"), 0, Log.LastIndexOf("Task completed"))
        ' The run is expected to record 3 earnings rows and 1 deduction row.
        Assert.Equal("3 1", Scalar("SELECT Earnings || ' ' || Deductions FROM PayrollRuns"))
    End Sub

    <Fact>
    Sub ImportDataChecksReportProblemsAndReloadTheGrid()
        ImportRows()
        OnDashboard(Sub(Dashboard)
                        Dashboard.mnuEmployeeImportData.PerformClick()
                        Dim Report As String = WindowText("Report")
                        Assert.Contains("<td>E003</td><td>Ayesha</td><td>Khan</td><td>No basic salary</td>", Report)
                        Assert.DoesNotContain("E002", Report)
                        ' The employee check reloads the grid with 4 employees, E001 first.
                        Assert.Equal(4, GridRows(Dashboard).Length)
                        Assert.StartsWith("E001" & vbTab & "Thandi" & vbTab & "Mokoena" & vbTab & "90000", GridRows(Dashboard)(0))

                        Dashboard.mnuBenefitImportData.PerformClick()
                        Report = WindowText("Report")
                        Assert.Contains("<td>E999</td><td>BON</td><td>250</td><td>Unknown employee</td>", Report)
                        Assert.Contains("<td>E003</td><td>OT</td><td>ten</td><td>Not a number</td>", Report)
                        Assert.DoesNotContain("E002", Report)
                        ' The benefit check puts the grid back on the 3 earnings rows.
                        Assert.Equal(3, GridRows(Dashboard).Length)

                        Dashboard.mnuDeductionsImportData.PerformClick()
                        Assert.Contains("<td>E002</td><td>MED</td><td>x12</td><td>Not a number</td>", WindowText("Report"))
                        Assert.Equal({"E002" & vbTab & "MED" & vbTab & "x12"}, GridRows(Dashboard))
                    End Sub)
    End Sub

End Class
