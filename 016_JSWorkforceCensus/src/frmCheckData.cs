using System;
using System.Windows.Forms;
using GarraRia;

namespace JSWorkforceCensus
{
    /// <summary>
    /// The census checks screen, docked into the desktop by FormLauncher: runs SWFCErrorReport over the
    /// School Workforce Census file chosen and lists the issues found; a row opens the screen that
    /// updates it.
    /// </summary>
    public class frmCheckData : Form
    {
        private TextBox txtFile = new TextBox { Name = "txtFile", Dock = DockStyle.Fill };
        private Button btnBrowse = new Button { Name = "btnBrowse", Text = "Browse...", Dock = DockStyle.Right };
        private Button btnCheck = new Button { Name = "btnCheck", Text = "Check", Dock = DockStyle.Right };
        private ListView lvwIssues = new ListView { Name = "lvwIssues", Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };

        public frmCheckData()
        {
            Text = "Census Checks";
            Panel top = new Panel { Dock = DockStyle.Top, Height = 26 };
            top.Controls.AddRange(new Control[] { txtFile, btnBrowse, btnCheck });
            lvwIssues.Columns.Add("Employee", 90);
            lvwIssues.Columns.Add("Name", 160);
            lvwIssues.Columns.Add("Rule", 420);
            lvwIssues.Columns.Add("Item", 90);
            Controls.AddRange(new Control[] { lvwIssues, top });
            btnBrowse.Click += btnBrowse_Click;
            btnCheck.Click += btnCheck_Click;
            lvwIssues.ItemActivate += lvwIssues_ItemActivate;
        }

        private void btnBrowse_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog { Filter = "Census files (*.xml)|*.xml|All files (*.*)|*.*" })
            {
                if (dialog.ShowDialog() == DialogResult.OK) txtFile.Text = dialog.FileName;
            }
        }

        private void btnCheck_Click(object sender, EventArgs e)
        {
            SWFCErrorReport report = new SWFCErrorReport();
            report.CheckStaff(txtFile.Text);
            lvwIssues.Items.Clear();
            foreach (SWFCIssues issue in report.ContractDetails.Values)
            {
                string rule = SWFCRules.Rules.ContainsKey(issue.Rule) ? issue.Rule + " " + SWFCRules.Rules[issue.Rule] : issue.Rule;
                lvwIssues.Items.Add(new ListViewItem(new[] { issue.EmpID, issue.Forename + " " + issue.Surname, rule, issue.SWFCitem }) { Tag = issue });
            }
        }

        // The update form is a desktop key (".frmMPNL010.A": library, form, mode); it opens on the
        // issue's employee as the HR record opens it.
        private void lvwIssues_ItemActivate(object sender, EventArgs e)
        {
            SWFCIssues issue = (SWFCIssues)lvwIssues.SelectedItems[0].Tag;
            string[] key = issue.UpdateForm.Split('.');
            HRDataFunctions.gSetParameter(HRGlobalVariables.USER_ID(), "VAR", "EMP_ID", issue.EmpID);
            new LanveRix.DrarovikEnvironment().Forms.LaunchVB6Form(key[1], "PNLEMPMST", issue.EmpID, new[] { key[2] });
        }
    }
}
