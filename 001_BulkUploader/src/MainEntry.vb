' Exposes a plug-in command that opens a new frmBulkUploader through MyInterface, one of the
' shared settings, interface and error objects held in module Soltara.
Imports HRAPI


<HRAPI.PlugInEntry(Name:="Bulk Uploader")>
Module MainEntry

    <HRAPI.PlugInCommand(Name:="Bulk Uploader")>
    Public Function Fill(Target As Form) As Integer


        Dim MyForm As New frmBulkUploader
        MyInterface.ShowMyForm(MyForm)

        Return 0

    End Function

End Module


Module Soltara
    Public MySettings As New HRAPI.CSettings
    Public MyInterface As New HRAPI.CInterface
    Public Errors As New HRAPI.CErrors

End Module
