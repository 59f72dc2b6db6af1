' Declares a delegate type taking a file name, nested in frmBulkUploader.
Partial Public Class frmBulkUploader
    Inherits System.Windows.Forms.Form

    Public Delegate Sub FileInputDelegate(FileName As String)

End Class
