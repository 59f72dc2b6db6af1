' Stand-in for the HR program's HRAPI library: its data lives in one SQLite file, opened with Mono's
' own Mono.Data.Sqlite. The path is the HRAPI_DATABASE environment variable, default hrapi.db beside
' the host; ../hrapi.sql creates and seeds it when it is missing.
Imports Mono.Data.Sqlite

Friend Module Database

    ''' <summary>A host file: the path in the environment variable, else the file beside the host.</summary>
    Friend Function HostFile(Variable As String, FileName As String) As String
        Dim Setting As String = System.Environment.GetEnvironmentVariable(Variable)
        Return If(String.IsNullOrEmpty(Setting), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName), Setting)
    End Function

    Friend ReadOnly Property Path As String
        Get
            Return HostFile("HRAPI_DATABASE", "hrapi.db")
        End Get
    End Property

    Friend ReadOnly Property ConnectionString As String
        Get
            Return "Data Source=" & Path
        End Get
    End Property

    Friend Function Open() As SqliteConnection
        Dim Create As Boolean = Not IO.File.Exists(Path)
        Dim Connection As New SqliteConnection(ConnectionString)
        Connection.Open()
        If Create Then
            Using Seed As New IO.StreamReader(GetType(Database).Assembly.GetManifestResourceStream("hrapi.sql"))
                Using Command As New SqliteCommand(Seed.ReadToEnd, Connection)
                    Command.ExecuteNonQuery()
                End Using
            End Using
        End If
        Return Connection
    End Function

    Private Function NewCommand(Connection As SqliteConnection, SQL As String, Values As Object()) As SqliteCommand
        Dim Command As New SqliteCommand(SQL, Connection)
        For Index As Integer = 0 To Values.Length - 1
            Dim Value As Object = Values(Index)
            If TypeOf Value Is Date Then Value = If(CDate(Value) = Date.MinValue, Nothing, CDate(Value).ToString("yyyy-MM-dd"))
            Command.Parameters.AddWithValue("@p" & Index, If(Value, DBNull.Value))
        Next
        Return Command
    End Function

    ''' <summary>Runs a statement whose values are @p0, @p1, ... and returns the rows it changed.</summary>
    Friend Function Execute(SQL As String, ParamArray Values As Object()) As Integer
        Using Connection = Open(), Command = NewCommand(Connection, SQL, Values)
            Return Command.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Inserts a row and returns its new id.</summary>
    Friend Function Insert(SQL As String, ParamArray Values As Object()) As Integer
        Using Connection = Open(), Command = NewCommand(Connection, SQL, Values)
            Command.ExecuteNonQuery()
            Command.CommandText = "SELECT last_insert_rowid()"
            Return CInt(Command.ExecuteScalar())
        End Using
    End Function

    Friend Function Query(SQL As String, ParamArray Values As Object()) As DataTable
        Using Connection = Open(), Command = NewCommand(Connection, SQL, Values), Reader = Command.ExecuteReader()
            Dim Table As New DataTable
            Table.Load(Reader)
            Return Table
        End Using
    End Function

    ''' <summary>The first row of a query, or Nothing.</summary>
    Friend Function Row(SQL As String, ParamArray Values As Object()) As DataRow
        Dim Table As DataTable = Query(SQL, Values)
        Return If(Table.Rows.Count > 0, Table.Rows(0), Nothing)
    End Function

    ''' <summary>The id of the row whose name is given, matched in any case; 0 when there is none.</summary>
    Friend Function IdByName(Table As String, IdColumn As String, NameColumn As String, Name As String) As Integer
        Dim Found As DataRow = Row("SELECT " & IdColumn & " FROM " & Table & " WHERE " & NameColumn & " = @p0 COLLATE NOCASE", Name)
        Return If(Found Is Nothing, 0, CInt(Found(0)))
    End Function

    Friend Function Text(Value As Object) As String
        Return If(IsDBNull(Value) OrElse Value Is Nothing, "", CStr(Value))
    End Function

    Friend Function Number(Value As Object) As Double
        Return If(IsDBNull(Value) OrElse Value Is Nothing, 0, CDbl(Value))
    End Function

    Friend Function DateValue(Value As Object) As Date
        Return If(IsDBNull(Value) OrElse Value Is Nothing, Date.MinValue, Date.Parse(CStr(Value), Globalization.CultureInfo.InvariantCulture))
    End Function

    ''' <summary>Fills a list with the rows of a query; the first column is the CandidateID, kept in Tag.</summary>
    Friend Sub FillList(ByRef List As ListView, SQL As String, ParamArray Values As Object())
        Dim Table As DataTable = Query(SQL, Values)
        List.BeginUpdate()
        List.Columns.Clear()
        List.Items.Clear()
        For Index As Integer = 1 To Table.Columns.Count - 1
            List.Columns.Add(Table.Columns(Index).ColumnName, 120)
        Next
        For Each Data As DataRow In Table.Rows
            Dim Item As New ListViewItem(Text(Data(1))) With {.Tag = CInt(Data(0))}
            For Index As Integer = 2 To Table.Columns.Count - 1
                Item.SubItems.Add(Text(Data(Index)))
            Next
            List.Items.Add(Item)
        Next
        List.EndUpdate()
    End Sub

    Friend Const EmployeeColumns As String = "SELECT e.CandidateID, e.EmployeeNumber AS [Employee #], e.Firstname || ' ' || e.Surname AS Name, IFNULL(j.Title, '') AS Position, IFNULL(s.Firstname || ' ' || s.Surname, '') AS Supervisor FROM Employees e LEFT JOIN JobTitles j ON j.Jcode = e.Jcode LEFT JOIN Employees s ON s.CandidateID = e.SupervisorID "

End Module
