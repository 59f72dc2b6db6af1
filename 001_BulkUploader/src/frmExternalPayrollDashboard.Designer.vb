<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExternalPayrollDashboard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExternalPayrollDashboard))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuUpdatePayroll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEmployeeImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBenefitImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeductionsImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportGridControl1 = New HRAPI.ReportGridControl()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblConnectionString = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpdatePayroll, Me.mnuEmployeeImportData, Me.mnuBenefitImportData, Me.mnuDeductionsImportData})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(767, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuUpdatePayroll
        '
        Me.mnuUpdatePayroll.Name = "mnuUpdatePayroll"
        Me.mnuUpdatePayroll.Size = New System.Drawing.Size(96, 20)
        Me.mnuUpdatePayroll.Text = "Update Payroll"
        '
        'mnuEmployeeImportData
        '
        Me.mnuEmployeeImportData.Name = "mnuEmployeeImportData"
        Me.mnuEmployeeImportData.Size = New System.Drawing.Size(137, 20)
        Me.mnuEmployeeImportData.Text = "Employee Import Data"
        '
        'mnuBenefitImportData
        '
        Me.mnuBenefitImportData.Name = "mnuBenefitImportData"
        Me.mnuBenefitImportData.Size = New System.Drawing.Size(122, 20)
        Me.mnuBenefitImportData.Text = "Benefit Import Data"
        '
        'mnuDeductionsImportData
        '
        Me.mnuDeductionsImportData.Name = "mnuDeductionsImportData"
        Me.mnuDeductionsImportData.Size = New System.Drawing.Size(145, 20)
        Me.mnuDeductionsImportData.Text = "Deductions Import Data"
        '
        'ReportGridControl1
        '
        Me.ReportGridControl1.BackColor = System.Drawing.Color.Transparent
        Me.ReportGridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportGridControl1.Location = New System.Drawing.Point(0, 24)
        Me.ReportGridControl1.Name = "ReportGridControl1"
        Me.ReportGridControl1.Size = New System.Drawing.Size(767, 416)
        Me.ReportGridControl1.TabIndex = 65
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblConnectionString})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 418)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(767, 22)
        Me.StatusStrip1.TabIndex = 66
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblConnectionString
        '
        Me.lblConnectionString.Name = "lblConnectionString"
        Me.lblConnectionString.Size = New System.Drawing.Size(100, 17)
        Me.lblConnectionString.Text = "ConnectionString"
        '
        'frmExternalPayrollDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(767, 440)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ReportGridControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmExternalPayrollDashboard"
        Me.Text = "External Payroll Dashboard"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnuUpdatePayroll As ToolStripMenuItem
    Friend WithEvents mnuEmployeeImportData As ToolStripMenuItem
    Friend WithEvents mnuBenefitImportData As ToolStripMenuItem
    Friend WithEvents mnuDeductionsImportData As ToolStripMenuItem
    Friend WithEvents ReportGridControl1 As HRAPI.ReportGridControl
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblConnectionString As ToolStripStatusLabel
End Class
