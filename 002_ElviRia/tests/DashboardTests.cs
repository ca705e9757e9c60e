/*
 * Opens AdminDashboard with a client from SampleClient and records message boxes and child forms
 * through Dialogs, whose OnForm and Answer settings choose how each one is dismissed. Each test
 * waits for the export tree's root node, works the controls by name, and ends with Close, which
 * answers Yes to the exit confirmation. ExportTests reuses SampleClient.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using Aspose.Email.Clients;
using Aspose.Email.Clients.Exchange.WebService;
using ElviRia;
using Xunit;

public class DashboardTests
{
    internal static IEWSClient SampleClient()
    {
        // The mail store variable is set before the client is built; the demo test in ExportTests
        // shows that mailboxes are then read from one folder per address under that path.
        Environment.SetEnvironmentVariable("ELVIRIA_MAILSTORE", UI.RepoPath("stubs/mailstore"));
        return EWSClient.GetEWSClient("https://outlook.office365.com/EWS/Exchange.asmx", new OAuthNetworkCredential("admin@contoso.example", "token"));
    }

    private static AdminDashboard Open(Dialogs dialogs, params string[] mailboxes)
    {
        AdminDashboard dashboard = new AdminDashboard(SampleClient(), new List<string>(mailboxes));
        dialogs.Ignore(dashboard);
        dashboard.Show();
        // Waits for the tree's single root node before any test touches it.
        UI.PumpUntil(() => UI.Get<TreeView>(dashboard, "treeViewExport").Nodes.Count == 1);
        return dashboard;
    }

    private static void Close(AdminDashboard dashboard, Dialogs dialogs)
    {
        // Yes lets the exit confirmation pass, so the form really closes.
        dialogs.Answer = DialogResult.Yes;
        dashboard.Close();
        // Closing ends the application (Application.Exit); the quit it posts is taken here so
        // that the next test's dialogs still run.
        Application.DoEvents();
    }

    [Fact]
    public void TreeListsTheMailboxesAndTheRootChecksThemAll()
    {
        using (Dialogs dialogs = new Dialogs())
        {
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example", "bob@contoso.example");
            TreeNode root = UI.Get<TreeView>(dashboard, "treeViewExport").Nodes[0];
            Assert.Equal(new[] { "alice@contoso.example", "bob@contoso.example" }, new[] { root.Nodes[0].Text, root.Nodes[1].Text });
            // Checking or unchecking the root carries over to every mailbox node.
            root.Checked = true;
            Assert.True(root.Nodes[0].Checked && root.Nodes[1].Checked);
            root.Checked = false;
            Assert.False(root.Nodes[0].Checked || root.Nodes[1].Checked);
            Assert.Contains("Demo Version", dashboard.Text);
            Close(dashboard, dialogs);
        }
    }

    [Fact]
    public void ExportRefusesWhenNoMailboxIsChecked()
    {
        using (Dialogs dialogs = new Dialogs())
        {
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example");
            // With nothing checked, the export is refused with one message and no other form is
            // opened.
            UI.Click(dashboard, "btnExport_Click");
            Assert.Equal("Please Select  At Least One Mailbox to Craete Backup!", Assert.Single(dialogs.Messages));
            Assert.Empty(dialogs.Forms);
            Close(dashboard, dialogs);
        }
    }

    [Fact]
    public void MboxOptionsFollowTheFormatChoice()
    {
        using (Dialogs dialogs = new Dialogs())
        {
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example");
            GroupBox options = UI.Get<GroupBox>(dashboard, "groupBoxConversionOption");
            // The conversion options follow the format choice: enabled for MBOX, disabled again
            // for calendar.
            UI.Get<RadioButton>(dashboard, "radioButtonMbox").Checked = true;
            Assert.True(options.Enabled);
            UI.Get<RadioButton>(dashboard, "rbtnCalendar").Checked = true;
            Assert.False(options.Enabled);
            Close(dashboard, dialogs);
        }
    }

    [Fact]
    public void UnlicensedExportContinuesAsDemoAndReportsSuccess()
    {
        string destination = UI.TempFolder();
        // OnForm presses Continue on the demo notice, so the export goes ahead in demo mode.
        using (Dialogs dialogs = new Dialogs { OnForm = form => ((Button)(form as DemoNotification)?.Controls["continueButton"])?.PerformClick() })
        {
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example");
            UI.Get<TreeView>(dashboard, "treeViewExport").Nodes[0].Nodes[0].Checked = true;
            UI.Get<RadioButton>(dashboard, "radioButtonEml").Checked = true;
            UI.Get<TextBox>(dashboard, "DestinationPath").Text = destination;
            UI.Click(dashboard, "btnExport_Click");
            Assert.IsType<DemoNotification>(dialogs.Forms[0]);
            Assert.Equal("Selected Mailboxes Exported Successfully to Your Specified Location!", Assert.Single(dialogs.Messages));
            // The mailbox holds four messages (two in Inbox, one in Inbox/Projects, one in Sent
            // Items, as ExportTests expects), all under DemoLimit, so demo mode still writes all
            // four.
            Assert.Equal(4, Directory.GetFiles(destination, "*.eml", SearchOption.AllDirectories).Length);
            Close(dashboard, dialogs);
        }
    }

    [Fact]
    public void UnlicensedExportCanTurnToActivationInstead()
    {
        string destination = UI.TempFolder();
        using (Dialogs dialogs = new Dialogs())
        {
            // The demo notice is answered with activation and every later form is simply closed,
            // so the activation window is the second recorded form and nothing is written.
            dialogs.OnForm = form =>
            {
                if (form is DemoNotification)
                {
                    UI.Get<Button>(form, "activateButton").PerformClick();
                }
                else
                {
                    form.Close();
                }
            };
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example");
            UI.Get<TreeView>(dashboard, "treeViewExport").Nodes[0].Checked = true;
            UI.Get<TextBox>(dashboard, "DestinationPath").Text = destination;
            UI.Click(dashboard, "btnExport_Click");
            Assert.IsType<ActivationForm>(dialogs.Forms[1]);
            Assert.Empty(Directory.GetFileSystemEntries(destination));
            Close(dashboard, dialogs);
        }
    }

    [Fact]
    public void MenusOpenAboutActivationAndOfflineActivation()
    {
        using (Dialogs dialogs = new Dialogs())
        {
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example");
            UI.Click(dashboard, "aboutUsToolStripMenuItem_Click");
            UI.Click(dashboard, "toolStripActivate_Click");
            UI.Click(dashboard, "offlineActivationToolStripMenuItem_Click");
            // Each menu item opens one form, recorded in click order.
            Assert.Equal(new[] { "AboutForm", "ActivationForm", "LicenseActivationForm" }, dialogs.Forms.ConvertAll(form => form.GetType().Name));
            Close(dashboard, dialogs);
        }
    }

    [Fact]
    public void ClosingAsksForConfirmationAndOnlyYesCloses()
    {
        // No answers the first confirmation, so the close is cancelled and the dashboard stays
        // visible.
        using (Dialogs dialogs = new Dialogs { Answer = DialogResult.No })
        {
            AdminDashboard dashboard = Open(dialogs, "alice@contoso.example");
            dashboard.Close();
            Assert.True(dashboard.Visible);
            Assert.Equal("Are You Sure! You Want Close This Application.", Assert.Single(dialogs.Messages));
            // Close switches the answer to Yes and closes again, which now hides the dashboard.
            Close(dashboard, dialogs);
            Assert.False(dashboard.Visible);
        }
    }
}
