// The Organisational Chart window, driven through its lists and menus, on a fresh host database.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Mono.Data.Sqlite;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace OrganisationalChart.Tests
{
    /// <summary>
    /// xUnit builds a new instance for each test, so the constructor and Dispose wrap every test
    /// with its own temp folder and freshly seeded database.
    /// </summary>
    public class ChartTests : IDisposable
    {
        /// <summary>
        /// The GUID in "N" form is 32 hex digits with no dashes, so folders from different tests
        /// never collide.
        /// </summary>
        readonly string Folder = Path.Combine(Path.GetTempPath(), "orgchart-" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Every poll is kept so Dispose can stop any whose dialog never appeared, such as the
        /// Pick(4) offered when no pick is shown; otherwise it would keep ticking into the next
        /// test.
        /// </summary>
        readonly List<Timer> Timers = new List<Timer>();
        readonly frmOrganisationalChart Window;
        readonly ReportingStructureControl Chart;

        public ChartTests()
        {
            Directory.CreateDirectory(Folder);
            // Mono's file dialog falls back to the Desktop when the folder it last used (kept in
            // ~/.mono, from any earlier run) is gone, and refuses to work while that is missing too.
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory));
            // These variables are process-wide, so two tests running at once would share each
            // other's files; the assembly attribute keeps the tests running one after another.
            Environment.SetEnvironmentVariable("HRAPI_DATABASE", Path.Combine(Folder, "hr.db"));
            Environment.SetEnvironmentVariable("HRAPI_LOG", Path.Combine(Folder, "hr.log"));
            // Clearing it keeps a value left by the shell or an earlier test from carrying over.
            Environment.SetEnvironmentVariable("HRAPI_USER", null);
            new HRAPI.CSettings().GetSetting(0); // creates the database from the seed
            Window = new frmOrganisationalChart();
            Chart = Window.Chart;
        }

        public void Dispose()
        {
            Timers.ForEach(Poll => Poll.Dispose());
            Window.Close();
            // The recursive delete also removes the log and any exported files.
            Directory.Delete(Folder, true);
        }

        /// <summary>
        /// Each call opens its own connection to the same file the window writes to. SQLite
        /// integers come back as long, hence 1L and 4L in the asserts, and text columns come back
        /// as string, hence "1".
        /// </summary>
        object Scalar(string sql)
        {
            using (var Connection = new SqliteConnection("Data Source=" + Environment.GetEnvironmentVariable("HRAPI_DATABASE")))
            using (var Command = new SqliteCommand(sql, Connection))
            {
                Connection.Open();
                return Command.ExecuteScalar();
            }
        }

        /// <summary>Runs Answer on the newest modal dialog once it shows.</summary>
        void WhenDialogShows(Action<Form> Answer)
        {
            // The Windows Forms timer ticks on the UI thread, and ShowDialog runs its own message
            // loop, so the tick fires while the dialog is up. The poll must therefore start before
            // the click, because the click does not return until the dialog closes.
            var Poll = new Timer { Interval = 50 };
            Timers.Add(Poll);
            Poll.Tick += (s, e) =>
            {
                var Dialog = Application.OpenForms.Cast<Form>().LastOrDefault(Open => Open.Modal && Open.Visible);
                // With no dialog open yet, the timer keeps polling every 50 ms.
                if (Dialog == null) return;
                // Stopping before answering keeps this poll from answering a second dialog that
                // opens later.
                Poll.Stop();
                Answer(Dialog);
            };
            Poll.Start();
        }

        /// <summary>Clicks the menu and reads the dialog it opens (labels and list rows), then closes it.</summary>
        string ReadDialog(ToolStripItem Menu)
        {
            // The lambda writes into this local. It is only set after PerformClick returns, once
            // the dialog has been read and closed, and it stays null if no dialog showed.
            string Text = null;
            WhenDialogShows(Dialog => { Text = AllText(Dialog); Dialog.Close(); });
            Menu.PerformClick();
            return Text;
        }

        /// <summary>
        /// Recurses through child controls. A list contributes its rows with tab-separated cells,
        /// and any other control contributes its Text, a newline, and its children's text, all
        /// joined by newlines.
        /// </summary>
        static string AllText(Control Parent) =>
            string.Join("\n", Parent.Controls.Cast<Control>().Select(Child => Child is ListView List
                ? string.Join("\n", Rows(List, "\t"))
                : Child.Text + "\n" + AllText(Child)));

        /// <summary>Picks the employee in the next PickEmployee dialog and presses OK.</summary>
        void Pick(int CandidateID) => WhenDialogShows(Dialog =>
        {
            // The row Tag holds the CandidateID as an int. Single throws unless the dialog has
            // exactly one list, one matching row and one button.
            Dialog.Controls.OfType<ListView>().Single().Items.Cast<ListViewItem>().Single(Row => (int)Row.Tag == CandidateID).Selected = true;
            Dialog.Controls.OfType<Button>().Single().PerformClick();
        });

        /// <summary>Answers the next save dialog with the file name.</summary>
        void SaveAs(string FileName) => WhenDialogShows(Dialog =>
        {
            // This reaches through private fields of the Mono file dialog. The shown form's
            // "owner" field leads to the dialog object that holds the file name box and the save
            // button.
            var Owner = Field(Dialog, "owner");
            ((ComboBox)Field(Owner, "fileNameComboBox")).Text = FileName;
            ((Button)Field(Owner, "openSaveButton")).PerformClick();
        });

        static object Field(object Target, string Name)
        {
            // The loop walks up the base types because GetField with NonPublic does not return
            // private fields declared on a base class.
            for (var Type = Target.GetType(); ; Type = Type.BaseType)
            {
                var Found = Type.GetField(Name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
                if (Found != null) return Found.GetValue(Target);
            }
        }

        /// <summary>Opens the list's tab and selects the employee's row.</summary>
        void Select(ListView List, int CandidateID)
        {
            Control Page = List;
            while (!(Page is TabPage)) Page = Page.Parent;
            // The tab is switched before the row is selected, the same order a user follows to
            // reach the list.
            Chart.TabControl1.SelectedTab = (TabPage)Page;
            List.Items.Cast<ListViewItem>().Single(Row => (int)Row.Tag == CandidateID).Selected = true;
        }

        /// <summary>
        /// Every subitem is joined, so an empty last cell leaves a trailing separator, as in
        /// "E001|Thandi Mokoena|Managing Director|" for someone with no supervisor.
        /// </summary>
        static string[] Rows(ListView List, string Between = "|") => List.Items.Cast<ListViewItem>().Select(Row => string.Join(Between, Row.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(Cell => Cell.Text))).ToArray();

        /// <summary>
        /// This is the text of the details control's first child; the asserts look for a "Name:
        /// ..." line in it.
        /// </summary>
        string MD => Chart.EmployeeDetailsControl1.Controls[0].Text;

        [Fact]
        public void O1_OpensWithTheUnitsHeadsSupervisorsAndMD()
        {
            Window.Show();
            // The combo box is bound to data rows, so each unit name is read from the row's "Name"
            // column.
            Assert.Equal(new[] { "Head Office", "Operations", "Sales" }, Chart.cboReportingStructure.Items.Cast<System.Data.DataRowView>().Select(Unit => (string)Unit["Name"]));
            Assert.Equal(new[] { "E001|Thandi Mokoena|Managing Director|" }, Rows(Chart.lvwReportingStructure));
            Assert.Equal(new[] { "Head Office|E001|Thandi Mokoena" }, Rows(Chart.lvwHeadOfDepartment));
            Assert.Equal(new[] { "E001|Thandi Mokoena|Managing Director|", "E002|Pieter Naidoo|Sales Manager|Thandi Mokoena" }, Rows(Chart.lvwSupervisors));
            Assert.Contains("Name: Thandi Mokoena", MD);
            Assert.True(Chart.mnuUpdateManagingDirectorCEO.Enabled);
        }

        [Fact]
        public void O2_ChoosingAUnitListsItsEmployees()
        {
            Window.Show();
            Chart.cboReportingStructure.SelectedValue = 2;
            Assert.Equal(new[] { "E002|Pieter Naidoo|Sales Manager|Thandi Mokoena", "E003|Ayesha Khan|Sales Clerk|Pieter Naidoo" }, Rows(Chart.lvwReportingStructure));
        }

        [Fact]
        public void O3_DoubleClickingAnEmployeeChangesTheSupervisor()
        {
            Window.Show();
            Chart.cboReportingStructure.SelectedValue = 2;
            Select(Chart.lvwReportingStructure, 3);
            Pick(4);
            // OnDoubleClick is protected, so it is invoked through reflection to raise DoubleClick
            // on the list. Pick(4) was queued first because the handler opens the pick dialog
            // modally.
            typeof(Control).GetMethod("OnDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(Chart.lvwReportingStructure, new object[] { EventArgs.Empty });
            Assert.Equal(4L, Scalar("SELECT SupervisorID FROM Employees WHERE CandidateID = 3"));
            Assert.Equal("E003|Ayesha Khan|Sales Clerk|Sipho Dlamini", Rows(Chart.lvwReportingStructure)[1]);
        }

        [Fact]
        public void O4_ChoosingASupervisorListsTheSubordinates()
        {
            Window.Show();
            Select(Chart.lvwSupervisors, 1);
            Assert.Equal(new[] { "E002|Pieter Naidoo|Sales Manager|Thandi Mokoena", "E004|Sipho Dlamini|Operator|Thandi Mokoena" }, Rows(Chart.lvwSubordinates));
        }

        [Fact]
        public void O5_ExportWritesTheListLastChosenFrom()
        {
            Window.Show();
            string Heads = Path.Combine(Folder, "heads.txt"), Staff = Path.Combine(Folder, "staff.txt");
            // Each export writes a header line and then the rows of the list chosen last, with
            // cells separated by tabs.
            Select(Chart.lvwHeadOfDepartment, 1);
            SaveAs(Heads);
            Chart.ExportToolStripMenuItem.PerformClick();
            Assert.Equal(new[] { "Business Unit\tEmployee #\tName", "Head Office\tE001\tThandi Mokoena" }, File.ReadAllLines(Heads));
            Select(Chart.lvwReportingStructure, 1);
            SaveAs(Staff);
            Chart.ExportToolStripMenuItem.PerformClick();
            // The trailing tab is the empty Supervisor cell.
            Assert.Equal(new[] { "Employee #\tName\tPosition\tSupervisor", "E001\tThandi Mokoena\tManaging Director\t" }, File.ReadAllLines(Staff));
        }

        [Fact]
        public void O6_DetailsShowsTheChosenEmployee()
        {
            Window.Show();
            Select(Chart.lvwSupervisors, 2);
            var Shown = ReadDialog(Chart.mnuDetails);
            Assert.Contains("Name: Pieter Naidoo", Shown);
        }

        [Fact]
        public void O7_EmploymentHistoryShowsTheChosenEmployeesRows()
        {
            Window.Show();
            Select(Chart.lvwSupervisors, 2);
            var Shown = ReadDialog(Chart.mnuEmploymentHistory);
            // Exact equality means the dialog's whole text is this one row; the second cell is
            // empty.
            Assert.Equal("2019-02-01\t\tSales Manager\tSales", Shown);
        }

        [Fact]
        public void O8_ChangingTheMDSavesAndShowsIt()
        {
            Window.Show();
            Pick(2);
            Chart.mnuUpdateManagingDirectorCEO.PerformClick();
            // The new MD's CandidateID is stored as text in this setting row.
            Assert.Equal("2", Scalar("SELECT Value FROM Settings WHERE SettingKey = 54"));
            Assert.Contains("Name: Pieter Naidoo", MD);
        }

        [Fact]
        public void WithoutPermissionTheMDMenuIsOffAndNothingIsSaved()
        {
            Window.Show();
            // The menu was enabled when the window loaded, so this checks that the save path
            // itself rechecks permissions rather than relying on the menu state.
            Scalar("DELETE FROM UserPermissions WHERE UserID = 1 AND Permission IN (10, 11)"); // withdrawn after load
            Select(Chart.lvwSupervisors, 2);
            Pick(4); // answered only if a pick is offered
            Chart.mnuUpdateSupervisor.PerformClick();
            Chart.mnuUpdateManagingDirectorCEO.PerformClick();
            // The supervisor and MD values stay at their seeded values.
            Assert.Equal(1L, Scalar("SELECT SupervisorID FROM Employees WHERE CandidateID = 2"));
            Assert.Equal("1", Scalar("SELECT Value FROM Settings WHERE SettingKey = 54"));
            // A window built after the permissions are removed reads them at load and shows the
            // menu disabled.
            using (var Later = new frmOrganisationalChart())
            {
                Later.Show();
                Assert.False(Later.Chart.mnuUpdateManagingDirectorCEO.Enabled);
            }
        }

        [Fact]
        public void ACancelledPickSavesNothing()
        {
            Window.Show();
            Select(Chart.lvwSupervisors, 2);
            // Closing without OK counts as cancelling. Each click needs its own poll, because a
            // poll stops after answering one dialog.
            WhenDialogShows(Dialog => Dialog.Close());
            Chart.mnuUpdateSupervisor.PerformClick();
            WhenDialogShows(Dialog => Dialog.Close());
            Chart.mnuUpdateManagingDirectorCEO.PerformClick();
            Assert.Equal(1L, Scalar("SELECT SupervisorID FROM Employees WHERE CandidateID = 2"));
            Assert.Equal("1", Scalar("SELECT Value FROM Settings WHERE SettingKey = 54"));
            Assert.Contains("Name: Thandi Mokoena", MD);
        }
    }
}
