using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

public sealed partial class AccountImportForm
{
    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }
    
    private void InitializeComponent()
    {
        System.ComponentModel.ComponentResourceManager componentResourceManager = new System.ComponentModel.ComponentResourceManager(typeof(AccountImportForm));
        this.helpVideoLinkLabel = new System.Windows.Forms.LinkLabel();
        this.csvPathTextBox = new System.Windows.Forms.TextBox();
        this.cancelButton = new System.Windows.Forms.Button();
        this.nextButton = new System.Windows.Forms.Button();
        this.openCsvFileDialog = new System.Windows.Forms.OpenFileDialog();
        this.mailboxListView = new System.Windows.Forms.ListView();
        this.mailboxColumnHeader = new System.Windows.Forms.ColumnHeader();
        this.uploadButton = new System.Windows.Forms.Button();
        this.selectAllCheckBox = new System.Windows.Forms.CheckBox();
        this.selectAllLabel = new System.Windows.Forms.Label();
        this.uploadGroupBox = new System.Windows.Forms.GroupBox();
        this.uploadGroupBox.SuspendLayout();
        base.SuspendLayout();
        this.helpVideoLinkLabel.AutoSize = true;
        this.helpVideoLinkLabel.Location = new System.Drawing.Point(15, 77);
        this.helpVideoLinkLabel.Name = "helpVideoLinkLabel";
        this.helpVideoLinkLabel.Size = new System.Drawing.Size(164, 18);
        this.helpVideoLinkLabel.TabIndex = 21;
        this.helpVideoLinkLabel.TabStop = true;
        this.helpVideoLinkLabel.Text = "Watch Video for Help";
        this.helpVideoLinkLabel.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.HelpVideoLinkLabel_LinkClicked);
        this.csvPathTextBox.Font = new System.Drawing.Font("Microsoft Sans Serif", 12f);
        this.csvPathTextBox.Location = new System.Drawing.Point(16, 41);
        this.csvPathTextBox.Name = "csvPathTextBox";
        this.csvPathTextBox.Size = new System.Drawing.Size(320, 26);
        this.csvPathTextBox.TabIndex = 4;
        this.cancelButton.BackColor = System.Drawing.Color.FromArgb(38, 114, 236);
        this.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
        this.cancelButton.Font = new System.Drawing.Font("Microsoft Sans Serif", 11f);
        this.cancelButton.ForeColor = System.Drawing.Color.White;
        this.cancelButton.Location = new System.Drawing.Point(259, 397);
        this.cancelButton.Name = "cancelButton";
        this.cancelButton.Size = new System.Drawing.Size(88, 33);
        this.cancelButton.TabIndex = 39;
        this.cancelButton.Text = "Cancel";
        this.cancelButton.UseVisualStyleBackColor = false;
        this.cancelButton.Click += new System.EventHandler(this.CancelButton_Click);
        this.nextButton.BackColor = System.Drawing.Color.FromArgb(38, 114, 236);
        this.nextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
        this.nextButton.Font = new System.Drawing.Font("Microsoft Sans Serif", 11f);
        this.nextButton.ForeColor = System.Drawing.Color.White;
        this.nextButton.Location = new System.Drawing.Point(385, 397);
        this.nextButton.Name = "nextButton";
        this.nextButton.Size = new System.Drawing.Size(88, 33);
        this.nextButton.TabIndex = 38;
        this.nextButton.Text = "Next";
        this.nextButton.UseVisualStyleBackColor = false;
        this.nextButton.Click += new System.EventHandler(this.NextButton_Click);
        this.openCsvFileDialog.FileName = "openFileDialog";
        this.openCsvFileDialog.Filter = "CSV files (*.csv*)|*.csv*";
        this.mailboxListView.BackColor = System.Drawing.Color.White;
        this.mailboxListView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[]
        {
        this.mailboxColumnHeader
        });
        this.mailboxListView.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
        this.mailboxListView.FullRowSelect = true;
        this.mailboxListView.GridLines = true;
        this.mailboxListView.HideSelection = false;
        this.mailboxListView.Location = new System.Drawing.Point(11, 150);
        this.mailboxListView.Margin = new System.Windows.Forms.Padding(4);
        this.mailboxListView.MultiSelect = false;
        this.mailboxListView.Name = "addRmvBackupUsers";
        this.mailboxListView.Size = new System.Drawing.Size(462, 227);
        this.mailboxListView.TabIndex = 40;
        this.mailboxListView.UseCompatibleStateImageBehavior = false;
        this.mailboxListView.View = System.Windows.Forms.View.Details;
        this.mailboxColumnHeader.Text = string.Empty;
        this.mailboxColumnHeader.Width = 460;
        this.uploadButton.BackColor = System.Drawing.Color.FromArgb(38, 114, 236);
        this.uploadButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
        this.uploadButton.Font = new System.Drawing.Font("Microsoft Sans Serif", 10f);
        this.uploadButton.ForeColor = System.Drawing.Color.White;
        this.uploadButton.Location = new System.Drawing.Point(356, 39);
        this.uploadButton.Name = "uploadButton";
        this.uploadButton.Size = new System.Drawing.Size(88, 32);
        this.uploadButton.TabIndex = 20;
        this.uploadButton.Text = "Upload";
        this.uploadButton.UseVisualStyleBackColor = false;
        this.uploadButton.Click += new System.EventHandler(this.UploadButton_Click);
        this.selectAllCheckBox.AutoSize = true;
        this.selectAllCheckBox.Location = new System.Drawing.Point(17, 157);
        this.selectAllCheckBox.Name = "selectAllCheckBox";
        this.selectAllCheckBox.Size = new System.Drawing.Size(15, 14);
        this.selectAllCheckBox.TabIndex = 43;
        this.selectAllCheckBox.UseVisualStyleBackColor = true;
        this.selectAllLabel.AutoSize = true;
        this.selectAllLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 11f);
        this.selectAllLabel.Location = new System.Drawing.Point(12, 124);
        this.selectAllLabel.Name = "selectAllLabel";
        this.selectAllLabel.Size = new System.Drawing.Size(126, 18);
        this.selectAllLabel.TabIndex = 41;
        this.selectAllLabel.Text = "Select All Mailboxes";
        this.uploadGroupBox.Controls.Add(this.helpVideoLinkLabel);
        this.uploadGroupBox.Controls.Add(this.uploadButton);
        this.uploadGroupBox.Controls.Add(this.csvPathTextBox);
        this.uploadGroupBox.Font = new System.Drawing.Font("Microsoft Sans Serif", 11f);
        this.uploadGroupBox.Location = new System.Drawing.Point(11, 10);
        this.uploadGroupBox.Name = "uploadGroupBox";
        this.uploadGroupBox.Size = new System.Drawing.Size(462, 111);
        this.uploadGroupBox.TabIndex = 37;
        this.uploadGroupBox.TabStop = false;
        this.uploadGroupBox.Text = "Upload CSV contains a list of mailboxes to separate";
        base.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
        base.AutoScaleMode = AutoScaleMode.Font;
        base.ClientSize = new System.Drawing.Size(484, 444);
        base.Controls.Add(this.cancelButton);
        base.Controls.Add(this.nextButton);
        base.Controls.Add(this.mailboxListView);
        base.Controls.Add(this.selectAllCheckBox);
        base.Controls.Add(this.selectAllLabel);
        base.Controls.Add(this.uploadGroupBox);
        base.Icon = (System.Drawing.Icon)componentResourceManager.GetObject("$this.Icon");
        base.MaximizeBox = false;
        base.MaximumSize = new System.Drawing.Size(697, 514);
        base.MinimizeBox = false;
        base.Name = "AccountImportForm";
        base.StartPosition =System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = "Mailbox Selection";
        this.uploadGroupBox.ResumeLayout(false);
        this.uploadGroupBox.PerformLayout();
        base.ResumeLayout(false);
        base.PerformLayout();
    }
    private IContainer components;
    private LinkLabel helpVideoLinkLabel;
    private TextBox csvPathTextBox;
    private Button cancelButton;
    private Button nextButton;
    private OpenFileDialog openCsvFileDialog;
    private ListView mailboxListView;
    private ColumnHeader mailboxColumnHeader;
    private Button uploadButton;
    private CheckBox selectAllCheckBox;
    private Label selectAllLabel;
    private GroupBox uploadGroupBox;
}
