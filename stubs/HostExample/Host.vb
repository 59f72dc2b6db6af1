' Stand-in for the HR program that hosts the Bulk Uploader: it loads BulkUploader.dll from its own
' folder, finds the module marked HRAPI.PlugInEntry and calls its method marked HRAPI.PlugInCommand
' with a Form. The plug-in's CInterface.ShowMyForm runs the window.
Imports System.Reflection

Module Host

    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Dim PlugIn As Assembly = Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BulkUploader.dll"))
        Dim Entry As Type = PlugIn.GetTypes().First(Function(T) T.IsDefined(GetType(HRAPI.PlugInEntry), False))
        Dim Command As MethodInfo = Entry.GetMethods().First(Function(M) M.IsDefined(GetType(HRAPI.PlugInCommand), False))
        Command.Invoke(Nothing, New Object() {New Form()})
    End Sub

End Module
