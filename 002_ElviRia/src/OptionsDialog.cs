/*
 * A modal dialog for switching a limit on, choosing its value and picking a mode. The values are
 * copied from the controls into fields only when OK is clicked. Callers should check DialogResult
 * before reading them through the getters. Cancel leaves the fields unchanged.
 */
using System;
using System.Windows.Forms;

public sealed class OptionsDialog : Form
{
    private System.ComponentModel.IContainer components;

    private GroupBox limitGroupBox;

    private Button cancelButton;

    private Button okButton;

    private bool limitEnabled;

    private decimal limitValue;

    private string selectedMode;

    private CheckBox limitCheckBox;

    private Label limitLabel;

    private ComboBox modeComboBox;

    private NumericUpDown limitNumericUpDown;

    public OptionsDialog()
    {
        this.InitializeComponent();
    }

    public bool GetLimitEnabled()
    {
        return this.limitEnabled;
    }

    /// <summary>
    /// Only stores the field and does not touch the check box, so a value set before the dialog is
    /// shown does not appear in the controls.
    /// </summary>
    public void SetLimitEnabled(bool value)
    {
        this.limitEnabled = value;
    }

    public decimal GetLimitValue()
    {
        return this.limitValue;
    }

    public void SetLimitValue(decimal value)
    {
        this.limitValue = value;
    }

    public string GetSelectedMode()
    {
        return this.selectedMode;
    }

    public void SetSelectedMode(string value)
    {
        this.selectedMode = value;
    }

    /// <summary>
    /// The group box starts disabled, so its controls stay inert until the box is ticked. Unticking
    /// disables them again but keeps their values.
    /// </summary>
    private void OnLimitCheckBoxCheckedChanged(object sender, EventArgs e)
    {
        this.limitGroupBox.Enabled = this.limitCheckBox.Checked;
    }

    private void OnCancelButtonClick(object sender, EventArgs e)
    {
        this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
    }

    /// <summary>
    /// The mode comes from the combo box's Text, which can be typed-in text because the combo box
    /// is not limited to its two items.
    /// </summary>
    private void OnOkButtonClick(object sender, EventArgs e)
    {
        this.SetLimitEnabled(this.limitCheckBox.Checked);
        this.SetLimitValue(this.limitNumericUpDown.Value);
        this.SetSelectedMode(this.modeComboBox.Text);
        this.DialogResult = System.Windows.Forms.DialogResult.OK;
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// The numeric box accepts 0 through 1023, and Enter triggers OK through AcceptButton.
    /// </summary>
    private void InitializeComponent()
    {
        var componentResourceManager = new System.ComponentModel.ComponentResourceManager(typeof(OptionsDialog));
        this.limitGroupBox = new System.Windows.Forms.GroupBox();
        this.limitNumericUpDown = new System.Windows.Forms.NumericUpDown();
        this.limitLabel = new System.Windows.Forms.Label();
        this.modeComboBox = new System.Windows.Forms.ComboBox();
        this.cancelButton = new System.Windows.Forms.Button();
        this.okButton = new System.Windows.Forms.Button();
        this.limitCheckBox = new System.Windows.Forms.CheckBox();
        this.limitGroupBox.SuspendLayout();
        this.limitNumericUpDown.BeginInit();
        base.SuspendLayout();
        this.limitGroupBox.Controls.Add(this.limitNumericUpDown);
        this.limitGroupBox.Controls.Add(this.limitLabel);
        this.limitGroupBox.Controls.Add(this.modeComboBox);
        this.limitGroupBox.Enabled = false;
        this.limitGroupBox.Location = new System.Drawing.Point(13, 13);
        this.limitGroupBox.Margin = new System.Windows.Forms.Padding(4);
        this.limitGroupBox.Name = ResourceStrings.GetString(1511168752);
        this.limitGroupBox.Padding = new System.Windows.Forms.Padding(4);
        this.limitGroupBox.Size = new System.Drawing.Size(807, 113);
        this.limitGroupBox.TabIndex = 1;
        this.limitGroupBox.TabStop = false;
        this.limitGroupBox.Text = ResourceStrings.GetString(1511168740);
        this.limitNumericUpDown.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        this.limitNumericUpDown.Location =
            new System.Drawing.Point(199, 46);
        this.limitNumericUpDown.Margin = new System.Windows.Forms.Padding(4);
        this.limitNumericUpDown.Maximum = 1023;
        this.limitNumericUpDown.Name = ResourceStrings.GetString(1511168704);
        this.limitNumericUpDown.Size =
            new System.Drawing.Size(209, 28);
        this.limitNumericUpDown.TabIndex = 5;
        this.limitLabel.AutoSize = true;
        this.limitLabel.Location =
            new System.Drawing.Point(41, 50);
        this.limitLabel.Margin = new System.Windows.Forms.Padding(5, 0, 5, 0);
        this.limitLabel.Name = ResourceStrings.GetString(1511174894);
        this.limitLabel.Size =
            new System.Drawing.Size(147, 17);
        this.limitLabel.TabIndex = 3;
        this.limitLabel.Text = ResourceStrings.GetString(1511168560);
        this.modeComboBox.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        this.modeComboBox.FormattingEnabled = true;
        this.modeComboBox.Items.AddRange(new object[]
        {
            ResourceStrings.GetString(1511176835),
            ResourceStrings.GetString(1511168558)
        });
        this.modeComboBox.Location = new System.Drawing.Point(433, 43);
        this.modeComboBox.Margin = new System.Windows.Forms.Padding(5, 4, 5, 4);
        this.modeComboBox.Name = ResourceStrings.GetString(1511168537);
        this.modeComboBox.Size =
            new System.Drawing.Size(103, 30);
        this.modeComboBox.TabIndex = 2;
        this.modeComboBox.Text = ResourceStrings.GetString(1511176835);
        this.cancelButton.BackColor =
            System.Drawing.Color.RoyalBlue;
        this.cancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
        this.cancelButton.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290), 9.75f,
                System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
        this.cancelButton.ForeColor =
            System.Drawing.Color.White;
        this.cancelButton.Location =
            new System.Drawing.Point(476, 147);
        this.cancelButton.Margin = new System.Windows.Forms.Padding(4);
        this.cancelButton.Name = ResourceStrings.GetString(1511178016);
        this.cancelButton.Size =
            new System.Drawing.Size(140, 42);
        this.cancelButton.TabIndex = 22;
        this.cancelButton.Text = ResourceStrings.GetString(1511178000);
        this.cancelButton.UseVisualStyleBackColor =
            false;
        this.cancelButton.Click +=
            new System.EventHandler(this.OnCancelButtonClick);
        this.okButton.BackColor =
            System.Drawing.Color.RoyalBlue;
        this.okButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
        this.okButton.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290), 9.75f,
                System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
        this.okButton.ForeColor =
            System.Drawing.Color.White;
        this.okButton.ImageAlign =
            System.Drawing.ContentAlignment.MiddleRight;
        this.okButton.Location =
            new System.Drawing.Point(680, 147);
        this.okButton.Margin = new System.Windows.Forms.Padding(4);
        this.okButton.Name = ResourceStrings.GetString(1511173515);
        this.okButton.Size =
            new System.Drawing.Size(140, 42);
        this.okButton.TabIndex = 23;
        this.okButton.Text = ResourceStrings.GetString(1511173627);
        this.okButton.UseVisualStyleBackColor =
            false;
        this.okButton.Click +=
            new System.EventHandler(this.OnOkButtonClick);
        this.limitCheckBox.AutoSize = true;
        this.limitCheckBox.Location =
            new System.Drawing.Point(34, 13);
        this.limitCheckBox.Margin = new System.Windows.Forms.Padding(4);
        this.limitCheckBox.Name = ResourceStrings.GetString(1511168521);
        this.limitCheckBox.Size =
            new System.Drawing.Size(18, 17);
        this.limitCheckBox.TabIndex = 24;
        this.limitCheckBox.UseVisualStyleBackColor = true;
        this.limitCheckBox.CheckedChanged +=
            new System.EventHandler(this.OnLimitCheckBoxCheckedChanged);
        base.AcceptButton =
            this.okButton;
        this.AutoScaleDimensions =
            new System.Drawing.SizeF(8f, 16f);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.BackColor =
            System.Drawing.Color.White;
        this.ClientSize =
            new System.Drawing.Size(836, 201);
        base.Controls.Add(this.limitCheckBox);
        base.Controls.Add(this.cancelButton);
        base.Controls.Add(this.okButton);
        base.Controls.Add(this.limitGroupBox);
        this.FormBorderStyle =
            System.Windows.Forms.FormBorderStyle.FixedDialog;
        this.Icon = (System.Drawing.Icon)componentResourceManager.GetObject(ResourceStrings.GetString(1511174693));
        this.Margin = new System.Windows.Forms.Padding(4);
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = ResourceStrings.GetString(1511168630);
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = ResourceStrings.GetString(1511168623);
        this.limitGroupBox.ResumeLayout(false);
        this.limitGroupBox.PerformLayout();
        this.limitNumericUpDown.EndInit();
        base.ResumeLayout(false);
        base.PerformLayout();
    }
}
