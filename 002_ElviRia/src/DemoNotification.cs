/*
 * A small dialog whose two buttons both return OK and differ only in the Demo flag they set, which
 * the caller reads after ShowDialog.
 */
using System;
using System.Windows.Forms;

namespace ElviRia
{
    /// <summary>
    /// Tells the unlicensed user about the demo limit. Both buttons close with OK; Demo says which
    /// one was pressed. Closing the window gives Cancel.
    /// </summary>
    public sealed class DemoNotification : Form
    {
        /// <summary>
        /// Defaults to false, and a window closed without a button also leaves it false, so only
        /// DialogResult tells that case apart from activation.
        /// </summary>
        public bool Demo { get; private set; }

        private Label messageLabel;
        private Button continueButton;
        private Button activateButton;

        public DemoNotification()
        {
            InitializeComponent();
        }

        private void continueButton_Click(object sender, EventArgs e)
        {
            Demo = true;
            DialogResult = DialogResult.OK;
        }

        private void activateButton_Click(object sender, EventArgs e)
        {
            Demo = false;
            DialogResult = DialogResult.OK;
        }

        private void InitializeComponent()
        {
            messageLabel = new Label();
            continueButton = new Button();
            activateButton = new Button();
            SuspendLayout();
            messageLabel.Location = new System.Drawing.Point(12, 12);
            messageLabel.Name = "messageLabel";
            messageLabel.Size = new System.Drawing.Size(396, 60);
            messageLabel.Text = "This is the demo version: it exports only the first " + AdminExportProgress.DemoLimit
                + " items of each folder. Activate the full version to export everything.";
            continueButton.Location = new System.Drawing.Point(112, 84);
            continueButton.Name = "continueButton";
            continueButton.Size = new System.Drawing.Size(145, 30);
            continueButton.Text = "Continue with the Demo";
            continueButton.Click += continueButton_Click;
            activateButton.Location = new System.Drawing.Point(263, 84);
            activateButton.Name = "activateButton";
            activateButton.Size = new System.Drawing.Size(145, 30);
            activateButton.Text = "Activate Now";
            activateButton.Click += activateButton_Click;
            ClientSize = new System.Drawing.Size(420, 126);
            Controls.Add(messageLabel);
            Controls.Add(continueButton);
            Controls.Add(activateButton);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "DemoNotification";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Demo Version";
            ResumeLayout(false);
        }
    }
}
