' Stand-in for the HR program's HRAPI library: SQL Server access, stored scripts and commands.
Imports System.Data.SqlClient

Public Class CAppData

    ''' <summary>The host's folder, ending with a path separator.</summary>
    Public ReadOnly Property ApplicationFolder As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        End Get
    End Property

End Class

Public Class CSQL

    Public MyDBConnection As SqlConnection
    Public MyAppData As New CAppData

    ''' <summary>Opens MyDBConnection when it is not open yet, with HRAPI_SQLSERVER as its connection string.</summary>
    Public Sub OpenConnection()
        If MyDBConnection Is Nothing Then MyDBConnection = New SqlConnection(System.Environment.GetEnvironmentVariable("HRAPI_SQLSERVER"))
        If MyDBConnection.State <> ConnectionState.Open Then MyDBConnection.Open()
    End Sub

End Class

Public Class CScript

    Public ConnectionString As String = Database.ConnectionString
    Friend Body As String = ""

    Public Sub New()
    End Sub

    ''' <summary>Loads the stored script.</summary>
    Public Sub New(id As Integer)
        Dim Script As DataRow = Row("SELECT Body FROM Scripts WHERE ScriptID = @p0", id)
        If Script IsNot Nothing Then Body = Text(Script(0))
    End Sub

End Class

Public Class ReportGridControl
    Inherits UserControl

    Private ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

    Public Sub New()
        Controls.Add(Grid)
    End Sub

    ''' <summary>Runs the script and shows its rows.</summary>
    Public Sub LoadControl(script As CScript)
        Grid.DataSource = Query(script.Body)
    End Sub

End Class

Public Class CRunCommand

    ''' <summary>Runs the stored command and returns its rows as an HTML table.</summary>
    Public Function RunCommand(name As String) As String
        Dim Command As DataRow = Row("SELECT Body FROM Commands WHERE Name = @p0", name)
        If Command Is Nothing Then Throw New ArgumentException("No command " & name)
        Dim Result As DataTable = Query(Text(Command(0)))
        Dim HTML As New Text.StringBuilder("<table><tr>")
        For Each Column As DataColumn In Result.Columns
            HTML.Append("<th>" & Net.WebUtility.HtmlEncode(Column.ColumnName) & "</th>")
        Next
        HTML.Append("</tr>")
        For Each Data As DataRow In Result.Rows
            HTML.Append("<tr>")
            For Each Value As Object In Data.ItemArray
                HTML.Append("<td>" & Net.WebUtility.HtmlEncode(Text(Value)) & "</td>")
            Next
            HTML.Append("</tr>")
        Next
        Return HTML.Append("</table>").ToString
    End Function

End Class
