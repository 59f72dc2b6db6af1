/*
 * Hosts the reporting structure control docked to fill the window, and sets the client area from
 * the control's own starting size so the window opens to fit it.
 */
using System.Windows.Forms;

namespace OrganisationalChart
{
    /// <summary>The program's window: the reporting structure control, filling it.</summary>
    public class frmOrganisationalChart : Form
    {
        internal readonly ReportingStructureControl Chart = new ReportingStructureControl { Dock = DockStyle.Fill };

        public frmOrganisationalChart()
        {
            Text = "Organisational Chart";
            ClientSize = Chart.Size;
            Controls.Add(Chart);
        }
    }
}
