/*
 * Lets the user pick a CSV file and lists the distinct first-column values of its lines as
 * mailboxes. It closes with OK once a path and at least one entry exist. UploadButton_Click
 * refills both the list view and the name list that GetAccountNames returns, so the two stay in
 * step. NextButton_Click only checks them before setting DialogResult.
 */
using Aspose.Email.Clients.Exchange.WebService;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

public sealed partial class AccountImportForm : Form
{
    /// <summary>
    /// Holds the first CSV column of every line in file order, including any header row, each
    /// name once. Each upload refills it, and callers read it through GetAccountNames.
    /// </summary>
    private List<string> accountNames = new List<string>();
    private IEWSClient client;

    public AccountImportForm(IEWSClient client)
    {
        this.InitializeComponent();
        this.SetClient(client);
    }

    public List<string> GetAccountNames()
    {
        return this.accountNames;
    }

    public void SetAccountNames(List<string> value)
    {
        this.accountNames = value;
    }

    public IEWSClient GetClient()
    {
        return this.client;
    }

    public void SetClient(IEWSClient value)
    {
        this.client = value;
    }

    private void UploadButton_Click(object sender, EventArgs e)
    {
        if (this.openCsvFileDialog.ShowDialog() == DialogResult.OK)
        {
            this.csvPathTextBox.Text = this.openCsvFileDialog.FileName;
            try
            {
                // The file is read before anything is cleared, so a file that cannot be read
                // leaves the earlier names and list items in place and only the error message is
                // shown.
                string[] lines = System.IO.File.ReadAllLines(this.csvPathTextBox.Text);
                this.mailboxListView.Items.Clear();
                this.GetAccountNames().Clear();
                for (int i = 0; i < lines.Length; i++)
                {
                    string line = lines[i];
                    ListViewItem mailboxItem = new ListViewItem();
                    // Only the text before the first comma is kept. A line with no comma yields
                    // itself, and an empty line yields an empty name, which is listed once like
                    // any other.
                    string[] fields = line.Split(new char[]
                    {
                        ','
                    });
                    mailboxItem.Text = fields[0];
                    // The check ignores case, so "Sales" and "SALES" count as one mailbox, and
                    // only the spelling seen first is stored and shown.
                    if (!this.GetAccountNames().Contains(fields[0], StringComparer.OrdinalIgnoreCase))
                    {
                        this.GetAccountNames().Add(fields[0]);
                        this.mailboxListView.Items.Add(mailboxItem);
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }
    }
    private void CancelButton_Click(object sender, EventArgs e)
    {
        base.DialogResult = DialogResult.Cancel;
    }
    private void NextButton_Click(object sender, EventArgs e)
    {
        if (this.csvPathTextBox.Text == string.Empty)
        {
            MessageBox.Show("Please select the mailboxes to separate.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }
        // An empty file passes the path check but leaves the list empty, so it ends at this second
        // message.
        if (this.mailboxListView.Items.Count <= 0)
        {
            MessageBox.Show("Please upload a CSV file containing the user mailboxes.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }
        try
        {
            // Setting DialogResult on a modally shown form closes it and makes ShowDialog return
            // OK.
            base.DialogResult = DialogResult.OK;
        }
        catch (Exception)
        {
            MessageBox.Show("Please select the mailboxes to separate.", "E-Folders Creation", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        }
    }
    private void HelpVideoLinkLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
    {
        // The form is shown modally and disposed once it closes, because ShowDialog does not
        // dispose the form by itself.
        SplashForm2 helpVideoForm = new SplashForm2();
        helpVideoForm.ShowDialog();
        helpVideoForm.Dispose();
    }
}
