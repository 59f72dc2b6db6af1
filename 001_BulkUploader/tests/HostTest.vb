' Test helpers: a fresh host database and log for each test, files to load, and answers to the
' modal dialogs that the forms open.
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class HostTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "bulkuploader-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("HRAPI_DATABASE", Path.Combine(Folder, "hr.db"))
        Environment.SetEnvironmentVariable("HRAPI_LOG", Path.Combine(Folder, "hr.log"))
        Environment.SetEnvironmentVariable("HRAPI_USER", Nothing)
        ' Mono's file dialog falls back to the Desktop when the folder it last used (an earlier
        ' test's) is gone, and refuses to open a file while that folder is missing too.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ' A date format that an earlier test typed and imported with is not saved.
        Global.BulkUploader.My.MySettings.Default.Reload()
        ' The host creates its database from the seed on first use.
        Call New HRAPI.CSettings().GetSetting(0)
    End Sub

    ''' <summary>Writes a tab-delimited file: a header line, then the rows, with | standing for a tab.</summary>
    Protected Function WriteFile(ParamArray Rows As String()) As String
        Dim FileName As String = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllLines(FileName, New String() {"Header"}.Concat(Rows).Select(Function(Row) Row.Replace("|", vbTab)))
        Return FileName
    End Function

    ''' <summary>The first value of a query on the host database.</summary>
    Protected Function Scalar(SQL As String) As Object
        Using Connection As New SqliteConnection("Data Source=" & Environment.GetEnvironmentVariable("HRAPI_DATABASE"))
            Connection.Open()
            Using Command As New SqliteCommand(SQL, Connection)
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Protected Function HostLog() As String
        Dim FileName As String = Environment.GetEnvironmentVariable("HRAPI_LOG")
        Return If(File.Exists(FileName), File.ReadAllText(FileName), "")
    End Function

    ''' <summary>A Bulk Uploader window, shown as the host shows it.</summary>
    Friend Function OpenUploader() As frmBulkUploader
        Dim Uploader As New frmBulkUploader
        Uploader.Show()
        Return Uploader
    End Function

    ''' <summary>Clicks a Browse button and picks the file in the dialog it opens.</summary>
    Friend Sub Browse(Button As Button, FileName As String)
        PickFile(FileName)
        Button.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Open.Close()
        Next
        Directory.Delete(Folder, True)
    End Sub

End Class

Public Module Dialogs

    ''' <summary>Runs Answer on the form that Find returns once it shows. Disposing the result stops the wait.</summary>
    Public Function WhenShown(Find As Func(Of Form), Answer As Action(Of Form)) As Timer
        Dim Poll As New Timer With {.Interval = 50}
        AddHandler Poll.Tick,
            Sub()
                Dim Found As Form = Find()
                If Found Is Nothing OrElse Not Found.Visible Then Return
                Poll.Stop()
                Poll.Dispose()
                Answer(Found)
            End Sub
        Poll.Start()
        Return Poll
    End Function

    ''' <summary>Runs Answer on the next modal dialog once it shows.</summary>
    Public Sub WhenDialogShows(Answer As Action(Of Form))
        WhenShown(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(Open) Open.Modal AndAlso Open.Visible), Answer)
    End Sub

    ''' <summary>Answers the next file dialog by typing the file name and pressing Open or Save.</summary>
    Public Sub PickFile(FileName As String)
        WhenDialogShows(
            Sub(Dialog)
                Dim Owner As Object = Field(Dialog, "owner")
                CType(Field(Owner, "fileNameComboBox"), ComboBox).Text = FileName
                CType(Field(Owner, "openSaveButton"), Button).PerformClick()
            End Sub)
    End Sub

    ''' <summary>Closes the next modal dialog as a user cancelling it.</summary>
    Public Sub CancelDialog()
        WhenDialogShows(Sub(Dialog) Dialog.Close())
    End Sub

    Private Function Field(Target As Object, Name As String) As Object
        Dim Type As Type = Target.GetType()
        Do
            Dim Found As FieldInfo = Type.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If Found IsNot Nothing Then Return Found.GetValue(Target)
            Type = Type.BaseType
        Loop
    End Function

End Module
