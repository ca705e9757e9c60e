/*
 * Drives the main export window. It lists the given mailboxes as a checkable tree and lets the
 * user pick an output format, a destination folder and an optional date range, then passes these
 * to an export progress dialog. The tree is built on a worker thread started when the form is
 * first shown, and that thread hands its control updates back to the UI thread through Invoke.
 * Mailboxes is shared state: it arrives through the constructor, feeds the tree, and is cleared
 * and refilled with the checked names on each export. A license lookup in the constructor,
 * repeated before each export, sets the Demo flag and decides which purchase controls are visible.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Threading;
using Aspose.Email;
using Aspose.Email.Clients.Exchange.WebService;
using Aspose.Email.Storage.Pst;
using JalteVex.EasyIntegration;

namespace ElviRia
{
    public partial class AdminDashboard : Form
    {
        #region  Variables and Properties
        /// <summary>
        /// Holds the worker started in AdminDashboard_Shown that fills the tree.
        /// </summary>
        Thread GenerateTreeThread;
        /// <summary>
        /// Exchange Web Services client supplied by the caller and forwarded unchanged to every
        /// AdminExportProgress.
        /// </summary>
        public IEWSClient Client { get; set; } // Get Client
        /// <summary>
        /// Starts as the full list used to build the tree. After an export click it holds only the
        /// checked mailbox names, so what it contains changes over the form's life.
        /// </summary>
        public List<string> Mailboxes { get; set; }
        /// <summary>
        /// Its MyLicense is read as either null or a license whose Restrictions value decides
        /// between trial and full mode.
        /// </summary>
        TLLInterface tlli = new TLLInterface();
        /// <summary>
        /// Set only by CheckCheckedNodes and CheckNode, which can set it true but never back to
        /// false, so it must be reset before each scan.
        /// </summary>
        bool NodesChecked = false;
        /// <summary>
        /// Stays true unless the constructor finds a non-trial license. It is passed to every
        /// AdminExportProgress constructor.
        /// </summary>
        bool Demo = true;
        #endregion
        #region  Constructor
        public AdminDashboard(IEWSClient client, List<string> mailboxes)
        {
            #region License
            // Registers the Aspose.Email license before any controls or export objects are
            // created.
            Aspose.Email.License license = new Aspose.Email.License();
            license.SetLicense("Aspose.Email.lic");
            #endregion

            #region  Initialize Form Components
            // Must run before the license block below, which sets the visibility of
            // designer-created controls.
            InitializeComponent();
            #endregion

            #region  Irrelevant Values
            Mailboxes = mailboxes;
            Client = client;
            #endregion

            #region  License Check
            // IsLicenseValid is called only when no license is cached. Its result and message are
            // discarded, and the decision below reads MyLicense directly.
            if (tlli.MyLicense == null)
            {
                var Message = "";
                var flag = tlli.IsLicenseValid(ref Message);

            }
            // A null or trial license shows the activate and buy controls and a demo title. Any
            // other license hides them, clears Demo and takes the window title from the license's
            // product name.
            if (tlli.MyLicense == null || tlli.MyLicense.Restrictions == "TRIAL")
            {
                toolStripActivate.Visible = true;
                toolStripBuy.Visible = true;
                offlineActivationToolStripMenuItem.Visible = true;
                this.Text = "NordeLix Office 365 Backup Tool v1.0 - Demo Version";
            }
            else
            {
                toolStripActivate.Visible = false;
                toolStripBuy.Visible = false;
                offlineActivationToolStripMenuItem.Visible = false;
                Demo = false;
                this.Text = tlli.MyLicense.ProductName + " v1.0";
            }
            #endregion

        }
        #endregion

        #region  Form Level Events

        private void AdminDashboard_Load(object sender, EventArgs e)
        {

        }

        private void AdminDashboard_Shown(object sender, EventArgs e)
        {
            // The tree is built off the UI thread so the form can paint first, which is why
            // GenerateTree must use Invoke for every control access. Shown fires once, so each
            // form starts one such thread.
            GenerateTreeThread = new Thread(GenerateTree);
            GenerateTreeThread.Start();
            
        }

        #endregion

        #region Control Events
        private void Browse_MouseEnter(object sender, EventArgs e)
        {
            // Hover swaps in an alternate folder image, and MouseLeave restores the normal one.
            Browse.Image = ElviRia.Properties.Resources.Folder_1;
        }
        private void Browse_MouseLeave(object sender, EventArgs e)
        {
            Browse.Image = ElviRia.Properties.Resources.Folder;
        }
        // Create Folder Dialog
        private void Browse_Click(object sender, EventArgs e)
        {
            // DestinationPath is read-only, and this is the only place that sets it. Cancelling
            // the dialog keeps the previous path, which is empty at start.
            if (folderBrowserDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                DestinationPath.Text = folderBrowserDialog.SelectedPath;
            }
        }
        private void btnCancel_MouseEnter(object sender, EventArgs e)
        {
            // Hover inverts the colours to a blue fill with white text. MouseLeave restores the
            // white fill and blue text that the designer set.
            btnCancel.BackColor = Color.FromArgb(67, 130, 197);
            btnCancel.ForeColor = Color.White;
        }
        private void btnCancel_MouseLeave(object sender, EventArgs e)
        {
            btnCancel.BackColor = Color.White;
            btnCancel.ForeColor = Color.FromArgb(67, 130, 197);
        }
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // When the form is shown modally, setting DialogResult closes it, which then runs the
            // FormClosing confirmation.
            this.DialogResult = DialogResult.Cancel;
        }
        private void btnExport_MouseEnter(object sender, EventArgs e)
        {
            btnExport.BackColor = Color.FromArgb(67, 130, 197);
            btnExport.ForeColor = Color.White;
        }
        private void btnExport_MouseLeave(object sender, EventArgs e)
        {
            btnExport.BackColor = Color.White;
            btnExport.ForeColor = Color.FromArgb(67, 130, 197);
        }
        private void btnExport_Click(object sender, EventArgs e)
        {
            // Reset first because the scan only ever sets NodesChecked to true. Without this
            // reset, a previous click's result would carry over.
            NodesChecked = false;
            CheckCheckedNodes();
            // Both branches show the same message and return, so nothing goes further unless at
            // least one tree node is checked.
            if (!NodesChecked  && !rbtnCalendar.Checked && !rbtnContacts.Checked)
            {
                MessageBox.Show("Please Select  At Least One Mailbox to Craete Backup!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }
            else if (!NodesChecked)
            {
                MessageBox.Show("Please Select  At Least One Mailbox to Craete Backup!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }
            else
            {
                // Rebuilds Mailboxes from the mailbox nodes under the root. For example, with a, b
                // and c listed and only b checked, the list becomes [b]. Nodes[0] exists here
                // because a checked node means the tree was added. Checking only the root checks
                // every child through AfterCheck, so every name is then taken.
                Mailboxes.Clear();
                foreach (TreeNode node in treeViewExport.Nodes[0].Nodes)
                {
                    if (node.Checked)
                    {
                        Mailboxes.Add(node.Text);
                    }
                }
                #region Export Progress Start
                // Repeats the constructor's lookup when no license is cached yet.
                if (tlli.MyLicense == null)
                {
                    var Message = "";
                    var flag = tlli.IsLicenseValid(ref Message);

                }
                // Trial users see DemoNotification, and only an OK result continues. Its Demo
                // property then chooses between exporting in demo mode and opening ActivationForm,
                // which is not followed by an export.
                if (tlli.MyLicense == null || tlli.MyLicense.Restrictions == "TRIAL")
                {
                    DemoNotification dm = new DemoNotification();
                    if (dm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        if (dm.Demo)
                        {
                            Demo = true;
                            StartExport();
                        }
                        else
                        {
                            Demo = true;
                            ActivationForm an = new ActivationForm();
                            an.ShowDialog();
                        }
                    }

                }
                else if (tlli.MyLicense != null || tlli.MyLicense.Restrictions != "TRIAL")
                {
                    // The licensed path exports directly, using the Demo value set in the
                    // constructor.
                    StartExport();
                }
                #endregion
            }
        }
        /// <summary>
        /// Picks a format key from the checked radio button, testing MBOX, MSG, EML, contacts and
        /// calendar in that order and falling back to PST. When the filter box is checked it uses
        /// the constructor that takes the date range; contacts and calendar always use the shorter
        /// form. For example, MBOX with "Single" and the filter on gives "smbox" plus dateFrom and
        /// dateTo, while without the filter it gives "smbox" with no dates. The destination path is
        /// passed as it is, and it may be empty.
        /// </summary>
        private void StartExport()
        {
            AdminExportProgress aep;
            if (checkBoxDateFilter.Checked)
            {
                if (radioButtonMbox.Checked)
                {
                    if (rbtnSingle.Checked)
                    {
                        aep = new AdminExportProgress(Client, Mailboxes, "smbox", DestinationPath.Text, true, dateFrom.Value, dateTo.Value, Demo);
                    }
                    else
                    {
                        aep = new AdminExportProgress(Client, Mailboxes, "dmbox", DestinationPath.Text, true, dateFrom.Value, dateTo.Value, Demo);
                    }

                }
                else if (radioButtonMsg.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "msg", DestinationPath.Text, true, dateFrom.Value, dateTo.Value, Demo);

                }
                else if (radioButtonEml.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "eml", DestinationPath.Text, true, dateFrom.Value, dateTo.Value, Demo);

                }
                else if (rbtnContacts.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "contacts", DestinationPath.Text,Demo);
                }
                else if (rbtnCalendar.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "calendar", DestinationPath.Text, Demo);
                }
                else
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "pst", DestinationPath.Text, true, dateFrom.Value, dateTo.Value, Demo);

                }
            }
            else
            {
                if (radioButtonMbox.Checked)
                {
                    if (rbtnSingle.Checked)
                    {
                        aep = new AdminExportProgress(Client, Mailboxes, "smbox", DestinationPath.Text,Demo);
                    }
                    else
                    {
                        aep = new AdminExportProgress(Client, Mailboxes, "dmbox", DestinationPath.Text, Demo);
                    }

                }
                else if (radioButtonMsg.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "msg", DestinationPath.Text, Demo);

                }
                else if (radioButtonEml.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "eml", DestinationPath.Text, Demo);

                }
                else if (rbtnContacts.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "contacts", DestinationPath.Text, Demo);
                }

                else if (rbtnCalendar.Checked)
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "calendar", DestinationPath.Text, Demo);
                }
                else
                {
                    aep = new AdminExportProgress(Client, Mailboxes, "pst", DestinationPath.Text, Demo);

                }
            }
            // Only DialogResult.OK counts as success. Any other result, including closing the
            // progress dialog, shows the error message.
            if (aep.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                MessageBox.Show("Selected Mailboxes Exported Successfully to Your Specified Location!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
            else
            {
                MessageBox.Show("An Error Occured While Exporting!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }
        // Live Chat
        private void toolStripLiveChat_Click(object sender, EventArgs e)
        {
            // Opens the address through the shell, so it launches the default browser. The
            // feedback, buy, website and guide handlers use the same pattern.
            System.Diagnostics.Process.Start("https://tawk.to/chat/YOUR_TAWK_PROPERTY_ID/default/?$_tawk_popout=true");
        }
        // Feedback
        private void toolStripFeedback_Click(object sender, EventArgs e)
        {
            System.Diagnostics.Process.Start("http://www.backuptool.example/feedback.php");
        }
        // Buy Now
        private void toolStripBuy_Click(object sender, EventArgs e)
        {
            System.Diagnostics.Process.Start("http://www.backuptool.example/office-365-backup/purchase.php");

        }
        // Activate Now
        private void toolStripActivate_Click(object sender, EventArgs e)
        {
            ActivationForm an = new ActivationForm();
            an.ShowDialog();
        }

        // Website
        private void linkLabelWebsite_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            System.Diagnostics.Process.Start("http://www.backuptool.example");
        }
        /// <summary>
        /// All six format buttons share this rule: the MBOX options group is enabled only while
        /// MBOX is checked. Switching format raises CheckedChanged on both the old and the new
        /// button, and both compute the same result.
        /// </summary>
        private void radioButtonPst_CheckedChanged(object sender, EventArgs e)
        {
            groupBoxConversionOption.Enabled = radioButtonMbox.Checked;
        }
        private void radioButtonMbox_CheckedChanged(object sender, EventArgs e)
        {
            groupBoxConversionOption.Enabled = radioButtonMbox.Checked;
        }
        private void radioButtonMsg_CheckedChanged(object sender, EventArgs e)
        {
            groupBoxConversionOption.Enabled = radioButtonMbox.Checked;
        }
        private void radioButtonEml_CheckedChanged(object sender, EventArgs e)
        {
            groupBoxConversionOption.Enabled = radioButtonMbox.Checked;

        }
        private void rbtnContacts_CheckedChanged(object sender, EventArgs e)
        {
            groupBoxConversionOption.Enabled = radioButtonMbox.Checked;
        }
        private void rbtnCalendar_CheckedChanged(object sender, EventArgs e)
        {
            groupBoxConversionOption.Enabled = radioButtonMbox.Checked;
        }
        #endregion

        #region TreeView Methods
        /// <summary>
        /// Runs on GenerateTreeThread. It builds a root with one child per entry in Mailboxes while
        /// the tree is not yet on screen, then adds it in a single Invoke so the TreeView is
        /// touched only on the UI thread. Image index 0 marks the root and 1 marks each mailbox,
        /// matching imageListTree. An empty Mailboxes list yields a root with no children.
        /// </summary>
        private void GenerateTree()
        {
            // Shows the loading image before the loop. Invoke blocks this worker until the UI
            // thread has run the update.
            this.Invoke(new MethodInvoker(() =>
            {
                LoadImage.Visible = true;
            }));
            TreeNode root = new TreeNode("Microsoft Office 365");
            root.ImageIndex = 0;
            root.SelectedImageIndex = 0;
            TreeNode node = new TreeNode();
            foreach (var user in Mailboxes)
            {
                node = new TreeNode(user);
                node.ImageIndex = 1;
                node.SelectedImageIndex = 1;
                root.Nodes.Add(node);
            }

            this.Invoke(new MethodInvoker(() =>
            {
                // The finished root is added in one step, and ExpandAll makes every mailbox
                // visible under it before the loading image is hidden.
                treeViewExport.Nodes.Add(root);
                treeViewExport.ExpandAll();
                LoadImage.Visible = false;
            }));
        }
        /// <summary>
        /// Cascades a check downwards. Setting each child's Checked raises AfterCheck again for
        /// that child, so a check on the root reaches every descendant. Unchecking one child leaves
        /// its parent unchanged.
        /// </summary>
        private void treeViewExport_AfterCheck(object sender, TreeViewEventArgs e)
        {
            foreach (TreeNode childNode in e.Node.Nodes)
            {
                childNode.Checked = e.Node.Checked;
            }
        }    
        /// <summary>
        /// Walks the top-level nodes. A checked one sets NodesChecked and stops the walk; otherwise
        /// CheckNode searches its children. The result is reported only through the field.
        /// </summary>
        private void CheckCheckedNodes()
        {
            #region Check If Any Node Is Checked 
            foreach (TreeNode node in treeViewExport.Nodes)
            {
                if (node.Checked)
                {
                    NodesChecked = true;
                    break;
                }
                else if (node.Nodes.Count > 0)
                {
                    foreach (TreeNode childnode in node.Nodes)
                    {
                        CheckNode(childnode);
                    }
                }
            }
            #endregion
        }
        /// <summary>
        /// Depth-first search. A checked node sets the flag and its subtree is skipped, while an
        /// unchecked node recurses into each child.
        /// </summary>
        private void CheckNode(TreeNode Node)
        {
            if (Node.Checked)
            {
                NodesChecked = true;
            }
            else
            {
                if (Node.Nodes.Count > 0)
                {
                    foreach (TreeNode childnode in Node.Nodes)
                    {
                        CheckNode(childnode);
                    }
                }
            }
        }
        #endregion

        #region Form Close Events
        // Form Closing
        private void AdminDashboard_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Yes lets the close go ahead, while No or Cancel sets e.Cancel and keeps the form
            // open. The prompt also appears when the close comes from the Cancel button or from
            // Application.Exit.
            var result = MessageBox.Show("Are You Sure! You Want Close This Application.", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning);
            if (result == System.Windows.Forms.DialogResult.No || result == System.Windows.Forms.DialogResult.Cancel)
            {
                e.Cancel = true;
            }
        }

        // Form Closed
        private void AdminDashboard_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Ends the application's message loop once this window has closed, so closing the
            // dashboard quits the program.
            Application.Exit();
        }
        #endregion
        #region MenuItems Click Events
        //  Exit Application
        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Application.Exit closes the open forms, so the FormClosing confirmation still runs
            // and can keep the application open.
            Application.Exit();
        }
        // About Us Clicked
        private void aboutUsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            AboutForm about = new AboutForm();
            about.ShowDialog();
        }
        // Offline Activation Clicked
        private void offlineActivationToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The constructor shows this menu item only in trial mode. It opens RegistrationForm
            // modally.
            RegistrationForm off = new RegistrationForm();
            off.ShowDialog();
        }

        private void softwareGuideToolStripMenuItem_Click(object sender, EventArgs e)
        {
            System.Diagnostics.Process.Start("http://www.backuptool.example/office-365-backup/how-it-works.php");
        }
        #endregion
    }
}
