' Dashboard form that runs named database commands and an external payroll program, then shows
' query results in ReportGridControl1. Each import menu handler shows a command's HTML output as a
' report, then reloads the grid with a CScript chosen by number. The Load handler starts the grid
' on script 78 and displays that script's connection string. Every handler catches its own
' exceptions and logs them through the form's CErrors instead of letting them propagate.
Imports HRAPI

Public Class frmExternalPayrollDashboard

    Dim MyScript As New CScript
    ''' <summary>
    ''' These form-level fields shadow the same-named members of module Soltara, so this form uses
    ''' its own CInterface and CErrors instances.
    ''' </summary>
    Dim MyInterface As New CInterface
    Dim MySecurity As New CSecurity
    Dim Errors As New HRAPI.CErrors

    Private Sub mnuUpdatePayroll_Click(sender As Object, e As EventArgs) Handles mnuUpdatePayroll.Click
        Try
            Dim SQL As New HRAPI.CSQL
            ' Shell waits for the process to exit, so TaskCompleted runs after the payroll update
            ' finishes. ApplicationFolder must end with a path separator, because nothing is
            ' inserted before the file name.
            Shell(SQL.MyAppData.ApplicationFolder & "WACommandPrompt.exe payroll", AppWinStyle.Hide, True)

            MyInterface.TaskCompleted()
        Catch ex As Exception
            Errors.Log(ex, Err.Number, False)
        End Try
    End Sub

    Private Sub frmExternalPayrollDashboard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The benefit handler also loads script 78, so running it returns the grid to the
            ' startup view.
            MyScript = New CScript(78)
            lblConnectionString.Text = MyScript.ConnectionString
            ReportGridControl1.LoadControl(MyScript)

        Catch ex As Exception
            Errors.Log(ex, Err.Number, False)
        End Try
    End Sub

    Private Sub mnuEmployeeImportData_Click(sender As Object, e As EventArgs) Handles mnuEmployeeImportData.Click

        Try
            Dim MyHTML As New CHTML
            Dim MyCommand As New CRunCommand
            ' If RunCommand or ShowReport throws, control jumps to Catch before the reload, so the
            ' grid keeps whichever script it showed before.
            MyHTML.HTML = MyCommand.RunCommand("database.testemployeeimportdata")
            MyHTML.ShowReport()

            MyScript = New CScript(77)
            ReportGridControl1.LoadControl(MyScript)

        Catch ex As Exception
            Errors.Log(ex, Err.Number, False)
        End Try
    End Sub

    Private Sub mnuBenefitImportData_Click(sender As Object, e As EventArgs) Handles mnuBenefitImportData.Click

        Try
            Dim MyHTML As New CHTML
            Dim MyCommand As New CRunCommand
            MyHTML.HTML = MyCommand.RunCommand("database.testbenefitimportdata")
            MyHTML.ShowReport()
            MyScript = New CScript(78)
            ReportGridControl1.LoadControl(MyScript)

        Catch ex As Exception
            Errors.Log(ex, Err.Number, False)
        End Try
    End Sub

    Private Sub mnuDeductionsImportData_Click(sender As Object, e As EventArgs) Handles mnuDeductionsImportData.Click

        Try
            Dim MyHTML As New CHTML
            Dim MyCommand As New CRunCommand
            MyHTML.HTML = MyCommand.RunCommand("database.testdeductionsimportdata")
            MyHTML.ShowReport()

            MyScript = New CScript(79)
            ReportGridControl1.LoadControl(MyScript)

        Catch ex As Exception
            Errors.Log(ex, Err.Number, False)
        End Try

    End Sub
End Class
