using System.Windows.Forms;
namespace OrganisationalChart
{
    partial class ReportingStructureControl : UserControl
    {

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer

        private System.ComponentModel.IContainer components;
        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            this.mnuUpdateManagingDirectorCEO = new ToolStripMenuItem();
            this.EmployeeDetailsControl1 = new HRAPI.EmployeeDetailsControl();
            this.lvwHeadOfDepartment = new ListView();
            this.LogContextMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ExportToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuUpdateSupervisor = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDetails = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEmploymentHistory = new System.Windows.Forms.ToolStripMenuItem();
            this.lvwSubordinates = new System.Windows.Forms.ListView();
            this.lvwSupervisors = new System.Windows.Forms.ListView();
            this.SplitContainer1 = new System.Windows.Forms.SplitContainer();
            this.MenuStrip1 = new MenuStrip();
            this.ReportingStructure = new System.Windows.Forms.TabPage();
            this.lvwReportingStructure = new System.Windows.Forms.ListView();
            this.cboReportingStructure = new System.Windows.Forms.ComboBox();
            this.Supervisors = new System.Windows.Forms.TabPage();
            this.HeadsofDepartment = new System.Windows.Forms.TabPage();
            this.MD = new System.Windows.Forms.TabPage();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.LogContextMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitContainer1)).BeginInit();
            this.SplitContainer1.Panel1.SuspendLayout();
            this.SplitContainer1.Panel2.SuspendLayout();
            this.SplitContainer1.SuspendLayout();
            this.MenuStrip1.SuspendLayout();
            this.ReportingStructure.SuspendLayout();
            this.Supervisors.SuspendLayout();
            this.HeadsofDepartment.SuspendLayout();
            this.MD.SuspendLayout();
            this.TabControl1.SuspendLayout();
            this.SuspendLayout();
            // 
            // mnuUpdateManagingDirectorCEO
            // 
            this.mnuUpdateManagingDirectorCEO.Name = "mnuUpdateManagingDirectorCEO";
            this.mnuUpdateManagingDirectorCEO.Size = new System.Drawing.Size(257, 24);
            this.mnuUpdateManagingDirectorCEO.Text = "Update Managing Director/C.E.O. ...";
            this.mnuUpdateManagingDirectorCEO.Click += new System.EventHandler(this.MnuUpdateManagingDirectorCEO_Click);
            // 
            // EmployeeDetailsControl1
            // 
            this.EmployeeDetailsControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.EmployeeDetailsControl1.Location = new System.Drawing.Point(3, 31);
            this.EmployeeDetailsControl1.Name = "EmployeeDetailsControl1";
            this.EmployeeDetailsControl1.Size = new System.Drawing.Size(949, 483);
            this.EmployeeDetailsControl1.TabIndex = 0;
            // 
            // lvwHeadOfDepartment
            // 
            this.lvwHeadOfDepartment.BackColor = System.Drawing.SystemColors.Window;
            this.lvwHeadOfDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lvwHeadOfDepartment.ContextMenuStrip = this.LogContextMenu;
            this.lvwHeadOfDepartment.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvwHeadOfDepartment.Font = new System.Drawing.Font("Arial", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lvwHeadOfDepartment.ForeColor = System.Drawing.SystemColors.WindowText;
            this.lvwHeadOfDepartment.FullRowSelect = true;
            this.lvwHeadOfDepartment.HideSelection = false;
            this.lvwHeadOfDepartment.Location = new System.Drawing.Point(3, 3);
            this.lvwHeadOfDepartment.Name = "lvwHeadOfDepartment";
            this.lvwHeadOfDepartment.Size = new System.Drawing.Size(949, 511);
            this.lvwHeadOfDepartment.TabIndex = 60;
            this.lvwHeadOfDepartment.UseCompatibleStateImageBehavior = false;
            this.lvwHeadOfDepartment.View = System.Windows.Forms.View.Details;
            this.lvwHeadOfDepartment.SelectedIndexChanged += new System.EventHandler(this.LvwHeadOfDepartment_SelectedIndexChanged);
            // 
            // LogContextMenu
            // 
            this.LogContextMenu.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.LogContextMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.ExportToolStripMenuItem, this.mnuUpdateSupervisor, this.mnuDetails, this.mnuEmploymentHistory});
            this.LogContextMenu.Name = "LogContextMenu";
            this.LogContextMenu.Size = new System.Drawing.Size(223, 100);
            // 
            // ExportToolStripMenuItem
            // 
            this.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem";
            this.ExportToolStripMenuItem.Size = new System.Drawing.Size(222, 24);
            this.ExportToolStripMenuItem.Text = "Export...";
            this.ExportToolStripMenuItem.Click += new System.EventHandler(this.ExportToolStripMenuItem_Click);
            // 
            // mnuUpdateSupervisor
            // 
            this.mnuUpdateSupervisor.Name = "mnuUpdateSupervisor";
            this.mnuUpdateSupervisor.Size = new System.Drawing.Size(222, 24);
            this.mnuUpdateSupervisor.Text = "Update Supervisor...";
            this.mnuUpdateSupervisor.Click += new System.EventHandler(this.MnuUpdateSupervisor_Click);
            // 
            // mnuDetails
            // 
            this.mnuDetails.Name = "mnuDetails";
            this.mnuDetails.Size = new System.Drawing.Size(222, 24);
            this.mnuDetails.Text = "Details...";
            this.mnuDetails.Click += new System.EventHandler(this.MnuDetails_Click);
            // 
            // mnuEmploymentHistory
            // 
            this.mnuEmploymentHistory.Name = "mnuEmploymentHistory";
            this.mnuEmploymentHistory.Size = new System.Drawing.Size(222, 24);
            this.mnuEmploymentHistory.Text = "Employment History...";
            this.mnuEmploymentHistory.Click += new System.EventHandler(this.MnuEmploymentHistory_Click);
            // 
            // lvwSubordinates
            // 
            this.lvwSubordinates.BackColor = System.Drawing.SystemColors.Window;
            this.lvwSubordinates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lvwSubordinates.ContextMenuStrip = this.LogContextMenu;
            this.lvwSubordinates.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvwSubordinates.Font = new System.Drawing.Font("Arial", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lvwSubordinates.ForeColor = System.Drawing.SystemColors.WindowText;
            this.lvwSubordinates.FullRowSelect = true;
            this.lvwSubordinates.HideSelection = false;
            this.lvwSubordinates.Location = new System.Drawing.Point(0, 0);
            this.lvwSubordinates.Name = "lvwSubordinates";
            this.lvwSubordinates.Size = new System.Drawing.Size(949, 234);
            this.lvwSubordinates.TabIndex = 62;
            this.lvwSubordinates.UseCompatibleStateImageBehavior = false;
            this.lvwSubordinates.View = System.Windows.Forms.View.Details;
           // 
            // lvwSupervisors
            // 
            this.lvwSupervisors.BackColor = System.Drawing.SystemColors.Window;
            this.lvwSupervisors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lvwSupervisors.ContextMenuStrip = this.LogContextMenu;
            this.lvwSupervisors.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvwSupervisors.Font = new System.Drawing.Font("Arial", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lvwSupervisors.ForeColor = System.Drawing.SystemColors.WindowText;
            this.lvwSupervisors.FullRowSelect = true;
            this.lvwSupervisors.HideSelection = false;
            this.lvwSupervisors.Location = new System.Drawing.Point(0, 0);
            this.lvwSupervisors.Name = "lvwSupervisors";
            this.lvwSupervisors.Size = new System.Drawing.Size(949, 273);
            this.lvwSupervisors.TabIndex = 61;
            this.lvwSupervisors.UseCompatibleStateImageBehavior = false;
            this.lvwSupervisors.View = System.Windows.Forms.View.Details;
            this.lvwSupervisors.SelectedIndexChanged += new System.EventHandler(this.LvwSupervisors_SelectedIndexChanged);
            // 
            // SplitContainer1
            // 
            this.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitContainer1.Location = new System.Drawing.Point(3, 3);
            this.SplitContainer1.Name = "SplitContainer1";
            this.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // SplitContainer1.Panel1
            // 
            this.SplitContainer1.Panel1.Controls.Add(this.lvwSupervisors);
            // 
            // SplitContainer1.Panel2
            // 
            this.SplitContainer1.Panel2.Controls.Add(this.lvwSubordinates);
            this.SplitContainer1.Size = new System.Drawing.Size(949, 511);
            this.SplitContainer1.SplitterDistance = 273;
            this.SplitContainer1.TabIndex = 0;
            // 
            // MenuStrip1
            // 
            this.MenuStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.MenuStrip1.Items.AddRange(new ToolStripItem[] { this.mnuUpdateManagingDirectorCEO });
            this.MenuStrip1.Location = new System.Drawing.Point(3, 3);
            this.MenuStrip1.Name = "MenuStrip1";
            this.MenuStrip1.Size = new System.Drawing.Size(949, 28);
            this.MenuStrip1.TabIndex = 1;
            this.MenuStrip1.Text = "MenuStrip1";
            // 
            // ReportingStructure
            // 
            this.ReportingStructure.Controls.Add(this.lvwReportingStructure);
            this.ReportingStructure.Controls.Add(this.cboReportingStructure);
            this.ReportingStructure.Location = new System.Drawing.Point(4, 4);
            this.ReportingStructure.Name = "ReportingStructure";
            this.ReportingStructure.Padding = new System.Windows.Forms.Padding(3);
            this.ReportingStructure.Size = new System.Drawing.Size(955, 517);
            this.ReportingStructure.TabIndex = 0;
            this.ReportingStructure.Text = "Reporting Structure";
            this.ReportingStructure.UseVisualStyleBackColor = true;
            // 
            // lvwReportingStructure
            // 
            this.lvwReportingStructure.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lvwReportingStructure.BackColor = System.Drawing.SystemColors.Window;
            this.lvwReportingStructure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lvwReportingStructure.ContextMenuStrip = this.LogContextMenu;
            this.lvwReportingStructure.Font = new System.Drawing.Font("Arial", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lvwReportingStructure.ForeColor = System.Drawing.SystemColors.WindowText;
            this.lvwReportingStructure.FullRowSelect = true;
            this.lvwReportingStructure.HideSelection = false;
            this.lvwReportingStructure.Location = new System.Drawing.Point(3, 28);
            this.lvwReportingStructure.Name = "lvwReportingStructure";
            this.lvwReportingStructure.Size = new System.Drawing.Size(949, 483);
            this.lvwReportingStructure.TabIndex = 59;
            this.lvwReportingStructure.UseCompatibleStateImageBehavior = false;
            this.lvwReportingStructure.View = System.Windows.Forms.View.Details;
            this.lvwReportingStructure.SelectedIndexChanged += new System.EventHandler(this.LvwReportingStructure_SelectedIndexChanged);
            this.lvwReportingStructure.DoubleClick += new System.EventHandler(this.LvwReportingStructure_DoubleClick);
            // 
            // cboReportingStructure
            // 
            this.cboReportingStructure.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.cboReportingStructure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboReportingStructure.FormattingEnabled = true;
            this.cboReportingStructure.Location = new System.Drawing.Point(3, 3);
            this.cboReportingStructure.Name = "cboReportingStructure";
            this.cboReportingStructure.Size = new System.Drawing.Size(949, 21);
            this.cboReportingStructure.TabIndex = 60;
            this.cboReportingStructure.SelectedIndexChanged += new System.EventHandler(this.CboReportingStructure_SelectedIndexChanged);
            // 
            // Supervisors
            // 
            this.Supervisors.Controls.Add(this.SplitContainer1);
            this.Supervisors.Location = new System.Drawing.Point(4, 4);
            this.Supervisors.Name = "Supervisors";
            this.Supervisors.Padding = new System.Windows.Forms.Padding(3);
            this.Supervisors.Size = new System.Drawing.Size(955, 517);
            this.Supervisors.TabIndex = 3;
            this.Supervisors.Text = "Supervisors";
            this.Supervisors.UseVisualStyleBackColor = true;
            // 
            // HeadsofDepartment
            // 
            this.HeadsofDepartment.Controls.Add(this.lvwHeadOfDepartment);
            this.HeadsofDepartment.Location = new System.Drawing.Point(4, 4);
            this.HeadsofDepartment.Name = "HeadsofDepartment";
            this.HeadsofDepartment.Padding = new System.Windows.Forms.Padding(3);
            this.HeadsofDepartment.Size = new System.Drawing.Size(955, 517);
            this.HeadsofDepartment.TabIndex = 1;
            this.HeadsofDepartment.Text = "Heads of Department";
            this.HeadsofDepartment.UseVisualStyleBackColor = true;
            // 
            // MD
            // 
            this.MD.Controls.Add(this.EmployeeDetailsControl1);
            this.MD.Controls.Add(this.MenuStrip1);
            this.MD.Location = new System.Drawing.Point(4, 4);
            this.MD.Name = "MD";
            this.MD.Padding = new System.Windows.Forms.Padding(3);
            this.MD.Size = new System.Drawing.Size(955, 517);
            this.MD.TabIndex = 2;
            this.MD.Text = "Managing Director/C.E.O.";
            this.MD.UseVisualStyleBackColor = true;
            // 
            // TabControl1
            // 
            this.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom;
            this.TabControl1.Controls.Add(this.ReportingStructure);
            this.TabControl1.Controls.Add(this.Supervisors);
            this.TabControl1.Controls.Add(this.HeadsofDepartment);
            this.TabControl1.Controls.Add(this.MD);
            this.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TabControl1.Location = new System.Drawing.Point(0, 0);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(963, 543);
            this.TabControl1.TabIndex = 62;
            // 
            // ReportingStructureControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.TabControl1);
            this.Name = "ReportingStructureControl";
            this.Size = new System.Drawing.Size(963, 543);
            this.Load += new System.EventHandler(this.ReportingStructureControl_Load);
            this.LogContextMenu.ResumeLayout(false);
            this.SplitContainer1.Panel1.ResumeLayout(false);
            this.SplitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitContainer1)).EndInit();
            this.SplitContainer1.ResumeLayout(false);
            this.MenuStrip1.ResumeLayout(false);
            this.MenuStrip1.PerformLayout();
            this.ReportingStructure.ResumeLayout(false);
            this.Supervisors.ResumeLayout(false);
            this.HeadsofDepartment.ResumeLayout(false);
            this.MD.ResumeLayout(false);
            this.MD.PerformLayout();
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        internal TabPage ReportingStructure;
        public ListView lvwReportingStructure;
        internal ComboBox cboReportingStructure;
        internal TabPage Supervisors;
        internal TabPage HeadsofDepartment;
        internal TabPage MD;
        internal TabControl TabControl1;
        internal MenuStrip MenuStrip1;
        internal ToolStripMenuItem mnuUpdateManagingDirectorCEO;
        internal SplitContainer SplitContainer1;
        public ListView lvwSupervisors;
        public ListView lvwSubordinates;
        internal ToolStripMenuItem mnuDetails;
        internal ToolStripMenuItem mnuEmploymentHistory;
        internal ToolStripMenuItem mnuUpdateSupervisor;
        internal ToolStripMenuItem ExportToolStripMenuItem;
        internal ContextMenuStrip LogContextMenu;
        public ListView lvwHeadOfDepartment;
        internal HRAPI.EmployeeDetailsControl EmployeeDetailsControl1;
    }
}
