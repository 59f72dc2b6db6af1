' Declares the designer-side fields of a Windows Forms form: list-view column headers for loan,
' candidate, mobile-number and basic-salary values, option check boxes, a status-strip progress
' bar and record label, and a context menu with an Export item. It also holds form-level working
' fields for a culture, a start row, split row and field arrays, a counter and a list item.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmBulkUploader
    Inherits System.Windows.Forms.Form

    Dim Provider As System.Globalization.CultureInfo
    ''' <summary>
    ''' These fields live at form level, so every method that uses them shares one set of values.
    ''' </summary>
    Dim StartRow As Integer
    Dim Rows As String()
    Dim RowData As String()
    Dim i As Integer
    Dim lstStuff As ListViewItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents LSEmployeeNumber As Windows.Forms.ColumnHeader
    Friend WithEvents LSLoanType As Windows.Forms.ColumnHeader
    Friend WithEvents LSLoanAmount As Windows.Forms.ColumnHeader
    Friend WithEvents LSLoanDate As Windows.Forms.ColumnHeader
    Friend WithEvents LSCandidateID As Windows.Forms.ColumnHeader
    Friend WithEvents LSLoanTypeID As Windows.Forms.ColumnHeader
    Friend WithEvents SkipHeaderRow As Windows.Forms.CheckBox
    Friend WithEvents LoadProgressBar As Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblRecords As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CDMobileNumbers As Windows.Forms.ColumnHeader
    Friend WithEvents BBasicSalary As Windows.Forms.ColumnHeader
    Friend WithEvents chkStartDateEndDateCombined As Windows.Forms.CheckBox
    Friend WithEvents chkPeriod As Windows.Forms.CheckBox
    Friend WithEvents chkBasic As Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As Windows.Forms.ContextMenuStrip
    Friend WithEvents Export As Windows.Forms.ToolStripMenuItem
End Class
