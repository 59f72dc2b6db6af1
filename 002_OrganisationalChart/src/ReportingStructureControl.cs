/*
 * Drives a tabbed reporting-structure view. On load it fills the business-unit combo, the
 * heads-of-department list, the supervisors list and the managing director panel. Selection
 * handlers write the chosen row into the shared Interface.REFNUMBER, which the context-menu
 * actions (details, employment history, supervisor update) then act on. So whichever list was
 * clicked last decides the target. Most handlers catch exceptions and pass them to Errors.Log
 * rather than letting them reach the form.
 */
using HRAPI;
using System;
using System.Windows.Forms;

namespace OrganisationalChart
{
    public partial class ReportingStructureControl
    {
        /// <summary>
        /// Reused by every refresh of lvwReportingStructure so each reload goes through the same
        /// instance.
        /// </summary>
        CEmployees Employees = new CEmployees();
        /// <summary>
        /// Set true by a heads-of-department selection and false by a reporting-structure
        /// selection; a supervisors selection leaves it unchanged. Export reads it to pick which
        /// list to export.
        /// </summary>
        bool HODListSelected;
        readonly CErrors Errors = new CErrors();
        readonly CSecurity Security = new CSecurity();
        readonly CInterface Interface = new CInterface();
        readonly CSettings Settings = new CSettings();
        public ReportingStructureControl()
        {
            InitializeComponent();
        }

        void ReportingStructureControl_Load(object sender, EventArgs e)
        {
            try
            {
                var Supervisors = new CSupervisors();
                var BMU = new CBusinessUnitMapping();
                var Authentication = new HRAPI.CAuthentication();
                {
                    BMU.List(Authentication.CurrentUserID, ref cboReportingStructure);
                    Interface.ListHeadOfDepartments(ref lvwHeadOfDepartment);
                    // Reads the same setting key that MnuUpdateManagingDirectorCEO_Click writes,
                    // so a saved pick is shown on the next load.
                    int MDCEONumber = Convert.ToInt32(Settings.GetSetting(54));
                    EmployeeDetailsControl1.LoadControl(MDCEONumber);
                    Supervisors.List(ref lvwSupervisors);
                    // Only gates the menu item; the click handler checks the permission again.
                    mnuUpdateManagingDirectorCEO.Enabled = Security.GetPermission(PermissionOptions.CANUPDATEMANAGINGDIRECTOR);

                }
            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        /// <summary>
        /// Callers must set Interface.REFNUMBER first; it is the record whose supervisor gets
        /// changed. There is no try block here, so exceptions propagate to the caller's handler.
        /// </summary>
        void UpdateSupervisor()
        {
            if (Security.GetPermission(PermissionOptions.CANUPDATEEMPLOYEE))
            {
                var Records = new CRecords();
                {
                    Interface.PickEmployee.PickEmployee();
                    {
                        // The update runs only when CandidateID is above zero; zero or a negative
                        // value skips it.
                        if (Interface.PickEmployee.CandidateID > 0)
                        {
                            Records.UpdateSupervisor(Interface.REFNUMBER, Interface.PickEmployee.CandidateID);
                            // Reloads the list for the current combo value so the new supervisor
                            // shows. The int cast throws if SelectedValue is null.
                            Employees.List(ref lvwReportingStructure, (int)cboReportingStructure.SelectedValue);
                        }
                    }
                }
            }
        }
        void CboReportingStructure_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // The int cast throws if SelectedValue is null or not an int; such an exception is
                // logged.
                Employees.List(ref lvwReportingStructure , (int)cboReportingStructure.SelectedValue);

            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        void LvwReportingStructure_DoubleClick(object sender, EventArgs e)
        {
            try
            {
                // The double-clicked row is recorded before the update so the supervisor change
                // applies to that row.
                Interface.NewListViewSelection(ref lvwReportingStructure, ref Interface.REFNUMBER);
                UpdateSupervisor();

            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        void ExportToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (HODListSelected)
                Interface.ExportMyListview(ref lvwHeadOfDepartment);
            else
                Interface.ExportMyListview(ref lvwReportingStructure);
            Interface.ExportMyListview();
        }

        void LvwReportingStructure_SelectedIndexChanged(object sender, EventArgs e)
        {
            Interface.NewListViewSelection(ref lvwReportingStructure, ref Interface.REFNUMBER);
            HODListSelected = false;
        }

        /// <summary>
        /// Acts on whatever REFNUMBER the last selection in any list set.
        /// </summary>
        void MnuDetails_Click(object sender, EventArgs e)
        {
            try
            {
                Interface.Details(Interface.REFNUMBER);
            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        void MnuEmploymentHistory_Click(object sender, EventArgs e)
        {
            try
            {
                Interface.ShowRecruitmentAndTermination(Interface.REFNUMBER);

            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        void MnuUpdateSupervisor_Click(object sender, EventArgs e)
        {
            try
            {
                UpdateSupervisor();

            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        void LvwHeadOfDepartment_SelectedIndexChanged(object sender, EventArgs e)
        {
            Interface.NewListViewSelection(ref lvwHeadOfDepartment, ref Interface.REFNUMBER);
            HODListSelected = true;

        }

        void MnuUpdateManagingDirectorCEO_Click(object sender, EventArgs e)
        {
            try
            {
                if (Security.GetPermission(PermissionOptions.CANUPDATEMANAGINGDIRECTOR))
                {
                    Interface.PickEmployee.PickEmployee();
                    if (Interface.PickEmployee.CandidateID > 0)
                    {
                        // Saves the pick before showing it, so the choice persists across loads.
                        Settings.Save(54, Interface.PickEmployee.CandidateID.ToString());
                        EmployeeDetailsControl1.LoadControl(Interface.PickEmployee.CandidateID);
                        EmployeeDetailsControl1.Enabled = true;
                    }
                }
            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }

        void LvwSupervisors_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Get Supervised list
            try
            {
                // REFNUMBER now holds the supervisor, so later menu actions target the supervisor
                // rather than a subordinate.
                Interface.NewListViewSelection(ref lvwSupervisors, ref Interface.REFNUMBER);
                var Subordinates = new CSubordinates();
                Subordinates.List(ref lvwSubordinates, Interface.REFNUMBER);

            }
            catch (Exception ex)
            {
                Errors.Log(ex, false);
            }
        }
    }
}
