' Stand-in for the HR program's HRAPI library: the host's windows, lists and dialogs.

Public Class CInterface

    Public isLoading As Boolean
    ''' <summary>The CandidateID of the row last selected in a list.</summary>
    Public REFNUMBER As Integer
    Public PickEmployee As New CPickEmployee
    Private RememberedList As ListView

    ''' <summary>Runs the form as the program's window when no message loop runs yet, else shows it.</summary>
    Public Sub ShowMyForm(form As Form)
        Try
            form.Show()
        Catch ex As ObjectDisposedException When form.IsDisposed
            ' Mono throws when a maximized form closes itself while it loads, and leaves it among the
            ' open forms, where it breaks the next window's menus. It is closed, as it asked.
            GetType(Application).GetMethod("RemoveForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)?.Invoke(Nothing, New Object() {form})
        End Try
        If Not Application.MessageLoop AndAlso Not form.IsDisposed Then Application.Run(form)
    End Sub

    Public Sub TaskCompleted()
        Call New CErrors().Log("Task completed", False)
    End Sub

    Public Sub NewListViewSelection(ByRef lvw As ListView, ByRef refNumber As Integer)
        If lvw.SelectedItems.Count > 0 Then refNumber = CInt(lvw.SelectedItems(0).Tag)
    End Sub

    Public Sub ExportMyListview(ByRef lvw As ListView)
        RememberedList = lvw
    End Sub

    Public Sub ExportMyListview()
        WriteList(RememberedList)
    End Sub

    Public Sub ExportMyListview(page As TabPage)
        WriteList(FindList(page))
    End Sub

    Private Function FindList(parent As Control) As ListView
        For Each Child As Control In parent.Controls
            If TypeOf Child Is ListView Then Return CType(Child, ListView)
            Dim Found As ListView = FindList(Child)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>Writes the list's columns and rows, tab-delimited, to a file picked by the user.</summary>
    Private Sub WriteList(lvw As ListView)
        Using Box As New SaveFileDialog With {.Filter = "Tab-delimited (*.txt)|*.txt|All files|*.*"}
            If Box.ShowDialog() <> DialogResult.OK Then Return
            Dim Lines As New List(Of String)
            Lines.Add(String.Join(vbTab, lvw.Columns.Cast(Of ColumnHeader).Select(Function(Column) Column.Text)))
            For Each Item As ListViewItem In lvw.Items
                Lines.Add(String.Join(vbTab, Item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(SubItem) SubItem.Text)))
            Next
            IO.File.WriteAllLines(Box.FileName, Lines)
        End Using
    End Sub

    Public Sub ListHeadOfDepartments(ByRef lvw As ListView)
        FillList(lvw, "SELECT e.CandidateID, b.Name AS [Business Unit], e.EmployeeNumber AS [Employee #], e.Firstname || ' ' || e.Surname AS Name FROM BusinessUnits b JOIN Employees e ON e.CandidateID = b.HeadOfDepartmentID ORDER BY b.Name")
    End Sub

    Public Sub Details(candidateID As Integer)
        Dim Control As New EmployeeDetailsControl With {.Dock = DockStyle.Fill}
        Control.LoadControl(candidateID)
        ShowDialog("Employee Details", Control)
    End Sub

    Public Sub ShowRecruitmentAndTermination(candidateID As Integer)
        Dim History As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        FillList(History, "SELECT h.CandidateID, h.StartDate AS [Start Date], IFNULL(h.EndDate, '') AS [End Date], IFNULL(j.Title, '') AS Position, IFNULL(b.Name, '') AS [Business Unit] FROM EmploymentHistory h LEFT JOIN JobTitles j ON j.Jcode = h.Jcode LEFT JOIN BusinessUnits b ON b.BusinessUnitID = h.BusinessUnitID WHERE h.CandidateID = @p0 ORDER BY h.StartDate", candidateID)
        ShowDialog("Recruitment and Termination", History)
    End Sub

    Private Sub ShowDialog(title As String, content As Control)
        Using Dialog As New Form With {.Text = title, .Width = 600, .Height = 400}
            Dialog.Controls.Add(content)
            Dialog.ShowDialog()
        End Using
    End Sub

End Class

Public Class CPickEmployee

    ''' <summary>The employee picked, 0 on cancel.</summary>
    Public CandidateID As Integer

    ''' <summary>Shows a modal list of employees to pick one from.</summary>
    Public Sub PickEmployee()
        CandidateID = 0
        Using Dialog As New Form With {.Text = "Pick Employee", .Width = 600, .Height = 400}
            Dim Employees As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
            Dim OK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            FillList(Employees, EmployeeColumns & "ORDER BY e.EmployeeNumber")
            Dialog.Controls.Add(Employees)
            Dialog.Controls.Add(OK)
            Dialog.AcceptButton = OK
            If Dialog.ShowDialog() = DialogResult.OK AndAlso Employees.SelectedItems.Count > 0 Then CandidateID = CInt(Employees.SelectedItems(0).Tag)
        End Using
    End Sub

End Class

Public Class CFileOperations

    ''' <summary>Shows the file's text in a window.</summary>
    Public Sub View(path As String)
        ShowText(path, IO.File.ReadAllText(path))
    End Sub

End Class

Public Class CHTML

    Public HTML As String

    ''' <summary>Shows the report; Mono has no working WebBrowser, so the window shows its text.</summary>
    Public Sub ShowReport()
        ShowText("Report", HTML)
    End Sub

End Class

Friend Module TextWindow

    Friend Sub ShowText(title As String, content As String)
        Dim Window As New Form With {.Text = title, .Width = 700, .Height = 450}
        Window.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = content})
        Window.Show()
    End Sub

End Module

''' <summary>Nothing calls it: an empty control.</summary>
Public Class CurrentInformationControl
    Inherits UserControl
End Class

Public Class EmployeeDetailsControl
    Inherits UserControl

    Private ReadOnly Details As New Label With {.Dock = DockStyle.Fill, .Font = New Font("Arial", 10)}

    Public Sub New()
        Controls.Add(Details)
    End Sub

    ''' <summary>Shows the employee's details.</summary>
    Public Sub LoadControl(candidateID As Integer)
        Dim Employee As DataRow = Row("SELECT e.EmployeeNumber, e.Firstname || ' ' || e.Surname, IFNULL(j.Title, ''), IFNULL(b.Name, ''), IFNULL(e.MobileNumber, ''), IFNULL(e.Email, '') FROM Employees e LEFT JOIN JobTitles j ON j.Jcode = e.Jcode LEFT JOIN BusinessUnits b ON b.BusinessUnitID = e.BusinessUnitID WHERE e.CandidateID = @p0", candidateID)
        If Employee Is Nothing Then
            Details.Text = ""
        Else
            Details.Text = String.Format("Employee #: {0}{6}Name: {1}{6}Position: {2}{6}Business Unit: {3}{6}Mobile: {4}{6}Email: {5}", Employee(0), Employee(1), Employee(2), Employee(3), Employee(4), Employee(5), vbNewLine)
        End If
    End Sub

End Class
