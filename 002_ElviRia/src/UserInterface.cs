/*
 * Two fixed-size Windows Forms dialogs run license activation through TLLInterface: ActivationForm
 * offers trial, HWID and serial paths, and SerialKeyForm offers HWID and serial only. Each
 * activation starts a new STA thread that builds its own TLLInterface from
 * AppResources.LicenseBytes() and a resource string, then makes one blocking activation call. The
 * returned string is sorted three ways: an exact match with one resource string, a prefix match
 * with another, or anything else. The prefix case opens a RegistrationForm owned by the form.
 * Progress and result changes reach the UI through Invoke with MethodInvoker callbacks, and some
 * success handlers end in Application.Restart.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Threading;
using JalteVex.EasyIntegration;

public sealed class ActivationForm : Form
{
    /// <summary>
    /// Never assigned by InitializeComponent, so it stays null and Dispose skips it.
    /// </summary>
    IContainer components = null;
    internal GroupBox groupBoxHeader;
    internal Label labelHeader;
    internal GroupBox groupBoxHwid;
    internal Label labelHwidHint;
    internal Button buttonWebsite;
    internal Button buttonTrial;
    internal GroupBox groupBoxSerial;
    internal TextBox textSerial;
    internal Label labelSerialHint;
    internal Button buttonSerialActivate;
    internal GroupBox groupBoxTrial;
    internal Label labelTrialHint;

    public ActivationForm()
    {
        InitializeComponent();
    }

    private void buttonTrial_Click(object sender, EventArgs e)
    {
        StartTrialActivation();
    }

    private void buttonWebsite_Click(object sender, EventArgs e)
    {
        System.Diagnostics.Process.Start(ResourceStrings.GetString(1511174918));
    }

    /// <summary>
    /// textSerial.Visible is never set in InitializeComponent, so it starts visible and the first
    /// click runs serial activation. StartSerialActivation hides it, so the next click runs HWID
    /// activation. ShowSerialInput shows it again after a failed HWID attempt.
    /// </summary>
    private void buttonSerialActivate_Click(object sender, EventArgs e)
    {
        if (textSerial.Visible)
        {
            StartSerialActivation();
            return;
        }
        StartHwidActivation();
    }

    /// <summary>
    /// The apartment state can only be set before Start, so it is requested first. ActivateTrial
    /// may show a modal RegistrationForm on this thread.
    /// </summary>
    private void StartTrialActivation()
    {
        Thread thread = new Thread(new ThreadStart(ActivateTrial));
        thread.TrySetApartmentState(ApartmentState.STA);
        thread.Start();
    }

    /// <summary>
    /// Runs on the worker thread and switches the UI to progress before the blocking ActivateTrial
    /// call, which gets an empty argument. An exact match goes to OnTrialActivated. A prefix match
    /// opens RegistrationForm, and an OK from it closes this form with OK. Any other result shows
    /// an error box with the returned text appended.
    /// </summary>
    private void ActivateTrial()
    {
        TLLInterface tLLInterface = new TLLInterface(AppResources.LicenseBytes(), ResourceStrings.GetString(1511174983), false);
        Invoke(new MethodInvoker(ShowTrialProgress));
        string text;
        text = tLLInterface.ActivateTrial(string.Empty);
        try
        {
            if (text == ResourceStrings.GetString(1511175341))
            {
                Invoke(new MethodInvoker(OnTrialActivated));
            }
            else
            {
                if (text.StartsWith(ResourceStrings.GetString(1511175316)))
                {
                    if (new RegistrationForm
                    {
                        Owner = this
                    }.ShowDialog() == DialogResult.OK)
                    {
                        DialogResult = DialogResult.OK;
                        Close();
                    }
                }
                else
                    MessageBox.Show(this, ResourceStrings.GetString(1511169156) + text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand);

                // Reached after the registration dialog or the error box is dismissed, so the
                // trial button is usable again.
                labelTrialHint.Text = ResourceStrings.GetString(1511169243);
                buttonTrial.Enabled = true;
                UseWaitCursor = false;
            }
        }
        catch (Exception)
        {
        }
    }

    private void StartHwidActivation()
    {
        Thread thread = new Thread(new ThreadStart(ActivateHwid));
        thread.TrySetApartmentState(ApartmentState.STA);
        thread.Start();
    }

    /// <summary>
    /// Switches to progress before the blocking ActivateHWID call. An exact match goes to
    /// OnHwidActivated. A prefix match opens RegistrationForm and then restores the button with a
    /// different hint. Any other result shows the failure hint and reveals the serial box.
    /// </summary>
    private void ActivateHwid()
    {
        TLLInterface tLLInterface = new TLLInterface(AppResources.LicenseBytes(), ResourceStrings.GetString(1511174983), false);
        buttonSerialActivate.Enabled = false;
        UseWaitCursor = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511175466);
        string text;
        text = tLLInterface.ActivateHWID();
        if (text == ResourceStrings.GetString(1511175341))
        {
            Invoke(new MethodInvoker(OnHwidActivated));
            return;
        }
        if (text.StartsWith(ResourceStrings.GetString(1511175316)))
        {
            if (new RegistrationForm
            {
                Owner = this
            }.ShowDialog() == DialogResult.OK)
            {
                DialogResult = DialogResult.OK;
                Close();
            }
            UseWaitCursor = false;
            buttonSerialActivate.Enabled = true;
            labelSerialHint.Text = ResourceStrings.GetString(1511174973);
            return;
        }
        labelSerialHint.Text = ResourceStrings.GetString(1511175816);
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
        // On the worker thread from StartHwidActivation this is true, so ShowSerialInput is
        // marshalled. The direct call covers a run on the UI thread.
        if (InvokeRequired)
        {
            Invoke(new MethodInvoker(ShowSerialInput));
            return;
        }
        ShowSerialInput();
    }

    private void StartSerialActivation()
    {
        Thread thread = new Thread(new ThreadStart(ActivateSerial));
        thread.TrySetApartmentState(ApartmentState.STA);
        thread.Start();
        // Hiding the box does not clear its text, so ActivateSerial can still read it. Hiding it
        // also sends the next click to the HWID path.
        textSerial.Visible = false;
    }

    /// <summary>
    /// Passes the serial text and three empty strings to ActivateSerial. The prefix branch also
    /// clears textSerial after the dialog, so a retry starts empty.
    /// </summary>
    private void ActivateSerial()
    {
        TLLInterface tLLInterface = new TLLInterface(AppResources.LicenseBytes(), ResourceStrings.GetString(1511174983), false);
        Invoke(new MethodInvoker(ShowSerialProgress));
        string text = tLLInterface.ActivateSerial(textSerial.Text, string.Empty, string.Empty, string.Empty);
        if (text == ResourceStrings.GetString(1511175341))
        {
            Invoke(new MethodInvoker(OnSerialActivated));
            return;
        }
        if (text.StartsWith(ResourceStrings.GetString(1511175316)))
        {
            if (new RegistrationForm
            {
                Owner = this
            }.ShowDialog() == DialogResult.OK)
            {
                DialogResult = DialogResult.OK;
                Close();
            }
            UseWaitCursor = false;
            buttonSerialActivate.Enabled = true;
            labelSerialHint.Text = ResourceStrings.GetString(1511174973);
            textSerial.Text = string.Empty;
            return;
        }
        Invoke(new MethodInvoker(OnSerialFailed));
    }

    /// <summary>
    /// Must run on the UI thread. Callers on a worker thread reach it through Invoke.
    /// </summary>
    private void ShowSerialInput()
    {
        textSerial.Visible = true;
        textSerial.Focus();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// The group boxes stack at y 12 (header), 94 (trial), 170 (HWID) and 246 (serial). Minimum and
    /// maximum size are both 635x366, so the window cannot be resized.
    /// </summary>
    private void InitializeComponent()
    {
        ComponentResourceManager componentResourceManager = new ComponentResourceManager(typeof(ActivationForm));
        groupBoxHeader = new GroupBox();
        labelHeader = new Label();
        groupBoxHwid = new GroupBox();
        labelHwidHint = new Label();
        buttonWebsite = new Button();
        buttonTrial = new Button();
        groupBoxSerial = new GroupBox();
        textSerial = new TextBox();
        labelSerialHint = new Label();
        buttonSerialActivate = new Button();
        groupBoxTrial = new GroupBox();
        labelTrialHint = new Label();
        groupBoxHeader.SuspendLayout();
        groupBoxHwid.SuspendLayout();
        groupBoxSerial.SuspendLayout();
        groupBoxTrial.SuspendLayout();
        SuspendLayout();
        groupBoxHeader.BackColor = Color.White;
        groupBoxHeader.Controls.Add(labelHeader);
        groupBoxHeader.Location = new System.Drawing.Point(13, 12);
        groupBoxHeader.Margin = new Padding(1);
        groupBoxHeader.Name = ResourceStrings.GetString(1511169063);
        groupBoxHeader.Padding = new Padding(1);
        groupBoxHeader.Size = new System.Drawing.Size(592, 76);
        groupBoxHeader.TabIndex = 26;
        groupBoxHeader.TabStop = false;
        groupBoxHeader.Text = ResourceStrings.GetString(1511171230);
        labelHeader.Cursor = Cursors.Arrow;
        labelHeader.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f, FontStyle.Bold);
        labelHeader.Location = new System.Drawing.Point(3, 17);
        labelHeader.Margin = new Padding(1, 0, 1, 0);
        labelHeader.Name = ResourceStrings.GetString(1511169047);
        labelHeader.Size = new System.Drawing.Size(529, 47);
        labelHeader.TabIndex = 0;
        labelHeader.Text = ResourceStrings.GetString(1511169026);
        labelHeader.TextAlign = ContentAlignment.MiddleCenter;
        groupBoxHwid.BackColor = Color.White;
        groupBoxHwid.Controls.Add(labelHwidHint);
        groupBoxHwid.Controls.Add(buttonWebsite);
        groupBoxHwid.Location = new System.Drawing.Point(13, 170);
        groupBoxHwid.Margin = new Padding(4);
        groupBoxHwid.Name = ResourceStrings.GetString(1511175236);
        groupBoxHwid.Padding = new Padding(4);
        groupBoxHwid.Size = new System.Drawing.Size(589, 69);
        groupBoxHwid.TabIndex = 28;
        groupBoxHwid.TabStop = false;
        groupBoxHwid.Text = ResourceStrings.GetString(1511175604);
        labelHwidHint.AutoSize = true;
        labelHwidHint.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        labelHwidHint.Location = new System.Drawing.Point(8, 28);
        labelHwidHint.Margin = new Padding(4, 0, 4, 0);
        labelHwidHint.Name = ResourceStrings.GetString(1511175590);
        labelHwidHint.Size = new System.Drawing.Size(199, 24);
        labelHwidHint.TabIndex = 1;
        labelHwidHint.Text = ResourceStrings.GetString(1511175573);
        buttonWebsite.Location = new System.Drawing.Point(464, 19);
        buttonWebsite.Margin = new Padding(4);
        buttonWebsite.Name = ResourceStrings.GetString(1511175664);
        buttonWebsite.Size = new System.Drawing.Size(111, 38);
        buttonWebsite.TabIndex = 0;
        buttonWebsite.Text = ResourceStrings.GetString(1511175678);
        buttonWebsite.UseVisualStyleBackColor = true;
        buttonWebsite.Click += buttonWebsite_Click;
        buttonTrial.Location = new System.Drawing.Point(464, 17);
        buttonTrial.Margin = new Padding(4);
        buttonTrial.Name = ResourceStrings.GetString(1511169467);
        buttonTrial.Size = new System.Drawing.Size(111, 38);
        buttonTrial.TabIndex = 0;
        buttonTrial.Text = ResourceStrings.GetString(1511169449);
        buttonTrial.UseVisualStyleBackColor = true;
        buttonTrial.Click += buttonTrial_Click;
        groupBoxSerial.BackColor = Color.White;
        groupBoxSerial.Controls.Add(textSerial);
        groupBoxSerial.Controls.Add(labelSerialHint);
        groupBoxSerial.Controls.Add(buttonSerialActivate);
        groupBoxSerial.Location = new System.Drawing.Point(13, 246);
        groupBoxSerial.Margin = new Padding(4);
        groupBoxSerial.Name = ResourceStrings.GetString(1511175299);
        groupBoxSerial.Padding = new Padding(4);
        groupBoxSerial.Size = new System.Drawing.Size(589, 69);
        groupBoxSerial.TabIndex = 29;
        groupBoxSerial.TabStop = false;
        groupBoxSerial.Text = ResourceStrings.GetString(1511175411);
        textSerial.Location = new System.Drawing.Point(253, 26);
        textSerial.Margin = new Padding(4);
        textSerial.Name = ResourceStrings.GetString(1511175400);
        textSerial.Size = new System.Drawing.Size(204, 22);
        textSerial.TabIndex = 2;
        labelSerialHint.AutoSize = true;
        labelSerialHint.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        labelSerialHint.Location = new System.Drawing.Point(8, 25);
        labelSerialHint.Margin = new Padding(4, 0, 4, 0);
        labelSerialHint.Name = ResourceStrings.GetString(1511175385);
        labelSerialHint.Size = new System.Drawing.Size(235, 24);
        labelSerialHint.TabIndex = 1;
        labelSerialHint.Text = ResourceStrings.GetString(1511175364);
        buttonSerialActivate.Location = new System.Drawing.Point(464, 18);
        buttonSerialActivate.Margin = new Padding(4);
        buttonSerialActivate.Name = ResourceStrings.GetString(1511175207);
        buttonSerialActivate.Size = new System.Drawing.Size(111, 38);
        buttonSerialActivate.TabIndex = 0;
        buttonSerialActivate.Text = ResourceStrings.GetString(1511175189);
        buttonSerialActivate.UseVisualStyleBackColor = true;
        buttonSerialActivate.Click += buttonSerialActivate_Click;
        groupBoxTrial.BackColor = Color.White;
        groupBoxTrial.Controls.Add(labelTrialHint);
        groupBoxTrial.Controls.Add(buttonTrial);
        groupBoxTrial.Location = new System.Drawing.Point(13, 94);
        groupBoxTrial.Margin = new Padding(4);
        groupBoxTrial.Name = ResourceStrings.GetString(1511169430);
        groupBoxTrial.Padding = new Padding(4);
        groupBoxTrial.Size = new System.Drawing.Size(589, 69);
        groupBoxTrial.TabIndex = 27;
        groupBoxTrial.TabStop = false;
        groupBoxTrial.Text = ResourceStrings.GetString(1511169414);
        labelTrialHint.AutoSize = true;
        labelTrialHint.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        labelTrialHint.Location = new System.Drawing.Point(8, 30);
        labelTrialHint.Margin = new Padding(4, 0, 4, 0);
        labelTrialHint.Name = ResourceStrings.GetString(1511169523);
        labelTrialHint.Size = new System.Drawing.Size(320, 24);
        labelTrialHint.TabIndex = 1;
        labelTrialHint.Text = ResourceStrings.GetString(1511169243);
        AutoScaleDimensions = new SizeF(8f, 16f);
        AutoScaleMode = AutoScaleMode.Font;
        ClientSize = new System.Drawing.Size(617, 319);
        Controls.Add(groupBoxHeader);
        Controls.Add(groupBoxHwid);
        Controls.Add(groupBoxSerial);
        Controls.Add(groupBoxTrial);
        Icon = (Icon)componentResourceManager.GetObject(ResourceStrings.GetString(1511174693));
        Margin = new Padding(4);
        MaximizeBox = false;
        MaximumSize = new System.Drawing.Size(635, 366);
        MinimizeBox = false;
        MinimumSize = new System.Drawing.Size(635, 366);
        Name = ResourceStrings.GetString(1511169534);
        StartPosition = FormStartPosition.CenterScreen;
        Text = ResourceStrings.GetString(1511169489);
        groupBoxHeader.ResumeLayout(false);
        groupBoxHwid.ResumeLayout(false);
        groupBoxHwid.PerformLayout();
        groupBoxSerial.ResumeLayout(false);
        groupBoxSerial.PerformLayout();
        groupBoxTrial.ResumeLayout(false);
        groupBoxTrial.PerformLayout();
        ResumeLayout(false);
    }

    /// <summary>
    /// The trial button stays disabled until ActivateTrial resets it on a result that is not an
    /// exact match.
    /// </summary>
    private void ShowTrialProgress()
    {
        buttonTrial.Enabled = false;
        labelTrialHint.Text = ResourceStrings.GetString(1511169474);
        UseWaitCursor = true;
    }

    /// <summary>
    /// Restarts without closing the form or setting DialogResult first, unlike OnHwidActivated.
    /// </summary>
    private void OnTrialActivated()
    {
        MessageBox.Show(this, ResourceStrings.GetString(1511169308), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        Application.Restart();
    }

    /// <summary>
    /// DialogResult is set to OK and the form is closed before the restart, so a caller that checks
    /// the result sees OK.
    /// </summary>
    private void OnHwidActivated()
    {
        MessageBox.Show(this, ResourceStrings.GetString(1511175507), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        DialogResult = DialogResult.OK;
        Close();
        Application.Restart();
    }

    private void ShowSerialProgress()
    {
        buttonSerialActivate.Enabled = false;
        UseWaitCursor = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511175466);
    }

    /// <summary>
    /// Even after an exact match, the serial path opens RegistrationForm. An OK from it closes this
    /// form with OK. Otherwise the controls are restored for another attempt.
    /// </summary>
    private void OnSerialActivated()
    {
        if (new RegistrationForm
        {
            Owner = this
        }.ShowDialog() == DialogResult.OK)
        {
            DialogResult = DialogResult.OK;
            Close();
        }
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511174973);
    }

    /// <summary>
    /// textSerial stays hidden here, so the next click of the activate button runs HWID activation.
    /// </summary>
    private void OnSerialFailed()
    {
        labelSerialHint.Text = ResourceStrings.GetString(1511175816);
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
    }
}

public sealed partial class SerialKeyForm : Form
{
    /// <summary>
    /// Stays null because InitializeComponent never assigns it.
    /// </summary>
    IContainer components = null;
    internal GroupBox groupBoxSerial;
    internal TextBox textSerial;
    internal Label labelSerialHint;
    internal Button buttonSerialActivate;
    /// <summary>
    /// Private and only used inside InitializeComponent.
    /// </summary>
    Label labelInfo;
    internal GroupBox groupBoxWebsite;
    internal Label labelWebsiteHint;
    internal Button buttonWebsite;
    PictureBox pictureLogo;

    public SerialKeyForm()
    {
        InitializeComponent();
    }

    private void buttonWebsite_Click(object sender, EventArgs e)
    {
        System.Diagnostics.Process.Start(ResourceStrings.GetString(1511174918));
    }

    private void buttonSerialActivate_Click(object sender, EventArgs e)
    {
        if (textSerial.Visible)
        {
            StartSerialActivation();
            return;
        }
        StartHwidActivation();
    }

    private void StartHwidActivation()
    {
        Thread thread = new Thread(new ThreadStart(ActivateHwid));
        thread.TrySetApartmentState(ApartmentState.STA);
        thread.Start();
    }

    /// <summary>
    /// Unlike ActivationForm, every UI change here goes through Invoke. Exact match goes to
    /// OnHwidActivated, prefix match to OnHwidServerError, and anything else to OnHwidFailed
    /// followed by ShowSerialInput.
    /// </summary>
    private void ActivateHwid()
    {
        TLLInterface tLLInterface = new TLLInterface(AppResources.LicenseBytes(), ResourceStrings.GetString(1511174983), false);
        Invoke(new MethodInvoker(ShowHwidProgress));
        string text = tLLInterface.ActivateHWID();
        if (text == ResourceStrings.GetString(1511175341))
        {
            Invoke(new MethodInvoker(OnHwidActivated));
            return;
        }
        else if (text.StartsWith(ResourceStrings.GetString(1511175316)))
        {
            Invoke(new MethodInvoker(OnHwidServerError));
            return;
        }
        Invoke(new MethodInvoker(OnHwidFailed));
        // True on the worker thread started by StartHwidActivation, so ShowSerialInput runs on the
        // UI thread.
        if (InvokeRequired)
        {
            Invoke(new MethodInvoker(ShowSerialInput));
            return;
        }
        ShowSerialInput();
    }

    private void StartSerialActivation()
    {
        Thread thread = new Thread(new ThreadStart(ActivateSerial));
        thread.TrySetApartmentState(ApartmentState.STA);
        thread.Start();
        // Hiding the box does not clear its text, so ActivateSerial still reads the entered
        // serial. The next click goes to HWID activation.
        textSerial.Visible = false;
    }

    /// <summary>
    /// The outcomes match ActivationForm's serial path, except the prefix branch shows the dialog
    /// inside an Invoke delegate. There ShowDialog and the control resets run on the UI thread, and
    /// textSerial is not cleared.
    /// </summary>
    private void ActivateSerial()
    {
        TLLInterface tLLInterface = new TLLInterface(AppResources.LicenseBytes(), ResourceStrings.GetString(1511174983), false);
        Invoke(new MethodInvoker(ShowSerialProgress));
        string text = tLLInterface.ActivateSerial(textSerial.Text, string.Empty, string.Empty, string.Empty);
        if (text == ResourceStrings.GetString(1511175341))
        {
            Invoke(new MethodInvoker(OnSerialActivated));
            return;
        }
        if (text.StartsWith(ResourceStrings.GetString(1511175316)))
        {
            RegistrationForm dialog = new RegistrationForm();
            dialog.Owner = this;
            Invoke(new MethodInvoker(delegate
            {
                if (dialog.ShowDialog() == DialogResult.OK)
                {
                    DialogResult = DialogResult.OK;
                    Close();
                }
                UseWaitCursor = false;
                buttonSerialActivate.Enabled = true;
                labelSerialHint.Text = ResourceStrings.GetString(1511174973);
            }));
            return;
        }
        Invoke(new MethodInvoker(OnSerialFailed));
    }

    private void ShowSerialInput()
    {
        textSerial.Visible = true;
        textSerial.Focus();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Logo at y 28, info label at 85, website box at 122 and serial box at 198. Minimum and
    /// maximum size are both 651x340, which fixes the window size.
    /// </summary>
    private void InitializeComponent()
    {
        ComponentResourceManager componentResourceManager = new ComponentResourceManager(typeof(SerialKeyForm));
        groupBoxSerial = new GroupBox();
        textSerial = new TextBox();
        labelSerialHint = new Label();
        buttonSerialActivate = new Button();
        labelInfo = new Label();
        groupBoxWebsite = new GroupBox();
        labelWebsiteHint = new Label();
        buttonWebsite = new Button();
        pictureLogo = new PictureBox();
        groupBoxSerial.SuspendLayout();
        groupBoxWebsite.SuspendLayout();
        ((ISupportInitialize)pictureLogo).BeginInit();
        SuspendLayout();
        groupBoxSerial.BackColor = Color.White;
        groupBoxSerial.Controls.Add(textSerial);
        groupBoxSerial.Controls.Add(labelSerialHint);
        groupBoxSerial.Controls.Add(buttonSerialActivate);
        groupBoxSerial.Location = new System.Drawing.Point(16, 198);
        groupBoxSerial.Margin = new Padding(4);
        groupBoxSerial.Name = ResourceStrings.GetString(1511175299);
        groupBoxSerial.Padding = new Padding(4);
        groupBoxSerial.Size = new System.Drawing.Size(604, 78);
        groupBoxSerial.TabIndex = 31;
        groupBoxSerial.TabStop = false;
        groupBoxSerial.Text = ResourceStrings.GetString(1511175411);
        textSerial.Location = new System.Drawing.Point(265, 27);
        textSerial.Margin = new Padding(4);
        textSerial.Name = ResourceStrings.GetString(1511175400);
        textSerial.Size = new System.Drawing.Size(204, 22);
        textSerial.TabIndex = 2;
        labelSerialHint.AutoSize = true;
        labelSerialHint.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        labelSerialHint.Location = new System.Drawing.Point(5, 27);
        labelSerialHint.Margin = new Padding(4, 0, 4, 0);
        labelSerialHint.Name = ResourceStrings.GetString(1511175385);
        labelSerialHint.Size = new System.Drawing.Size(235, 24);
        labelSerialHint.TabIndex = 1;
        labelSerialHint.Text = ResourceStrings.GetString(1511175364);
        buttonSerialActivate.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        buttonSerialActivate.Location = new System.Drawing.Point(485, 18);
        buttonSerialActivate.Margin = new Padding(4);
        buttonSerialActivate.Name = ResourceStrings.GetString(1511175207);
        buttonSerialActivate.Size = new System.Drawing.Size(111, 38);
        buttonSerialActivate.TabIndex = 0;
        buttonSerialActivate.Text = ResourceStrings.GetString(1511175189);
        buttonSerialActivate.UseVisualStyleBackColor = true;
        buttonSerialActivate.Click += buttonSerialActivate_Click;
        labelInfo.AutoSize = true;
        labelInfo.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        labelInfo.Location = new System.Drawing.Point(60, 85);
        labelInfo.Margin = new Padding(4, 0, 4, 0);
        labelInfo.Name = ResourceStrings.GetString(1511174361);
        labelInfo.Size = new System.Drawing.Size(507, 24);
        labelInfo.TabIndex = 28;
        labelInfo.Text = ResourceStrings.GetString(1511175170);
        groupBoxWebsite.BackColor = Color.White;
        groupBoxWebsite.Controls.Add(labelWebsiteHint);
        groupBoxWebsite.Controls.Add(buttonWebsite);
        groupBoxWebsite.Location = new System.Drawing.Point(16, 122);
        groupBoxWebsite.Margin = new Padding(4);
        groupBoxWebsite.Name = ResourceStrings.GetString(1511175236);
        groupBoxWebsite.Padding = new Padding(4);
        groupBoxWebsite.Size = new System.Drawing.Size(604, 69);
        groupBoxWebsite.TabIndex = 30;
        groupBoxWebsite.TabStop = false;
        groupBoxWebsite.Text = ResourceStrings.GetString(1511175604);
        labelWebsiteHint.AutoSize = true;
        labelWebsiteHint.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        labelWebsiteHint.Location = new System.Drawing.Point(8, 30);
        labelWebsiteHint.Margin = new Padding(4, 0, 4, 0);
        labelWebsiteHint.Name = ResourceStrings.GetString(1511175590);
        labelWebsiteHint.Size = new System.Drawing.Size(199, 24);
        labelWebsiteHint.TabIndex = 1;
        labelWebsiteHint.Text = ResourceStrings.GetString(1511175573);
        buttonWebsite.Font = new System.Drawing.Font(ResourceStrings.GetString(1511174290), 11f);
        buttonWebsite.Location = new System.Drawing.Point(485, 19);
        buttonWebsite.Margin = new Padding(4);
        buttonWebsite.Name = ResourceStrings.GetString(1511175664);
        buttonWebsite.Size = new System.Drawing.Size(111, 38);
        buttonWebsite.TabIndex = 0;
        buttonWebsite.Text = ResourceStrings.GetString(1511175678);
        buttonWebsite.UseVisualStyleBackColor = true;
        buttonWebsite.Click += buttonWebsite_Click;
        pictureLogo.Image = (Image)componentResourceManager.GetObject(ResourceStrings.GetString(1511175660));
        pictureLogo.Location = new System.Drawing.Point(209, 28);
        pictureLogo.Margin = new Padding(4);
        pictureLogo.Name = ResourceStrings.GetString(1511174304);
        pictureLogo.Size = new System.Drawing.Size(224, 43);
        pictureLogo.TabIndex = 29;
        pictureLogo.TabStop = false;
        AutoScaleDimensions = new SizeF(8f, 16f);
        AutoScaleMode = AutoScaleMode.Font;
        BackColor = Color.White;
        ClientSize = new System.Drawing.Size(633, 293);
        Controls.Add(groupBoxSerial);
        Controls.Add(labelInfo);
        Controls.Add(groupBoxWebsite);
        Controls.Add(pictureLogo);
        Icon = (Icon)componentResourceManager.GetObject(ResourceStrings.GetString(1511174693));
        Margin = new Padding(4);
        MaximizeBox = false;
        MaximumSize = new System.Drawing.Size(651, 340);
        MinimizeBox = false;
        MinimumSize = new System.Drawing.Size(651, 340);
        Name = ResourceStrings.GetString(1511175620);
        StartPosition = FormStartPosition.CenterScreen;
        Text = ResourceStrings.GetString(1511175478);
        groupBoxSerial.ResumeLayout(false);
        groupBoxSerial.PerformLayout();
        groupBoxWebsite.ResumeLayout(false);
        groupBoxWebsite.PerformLayout();
        ((ISupportInitialize)pictureLogo).EndInit();
        ResumeLayout(false);
        PerformLayout();
    }

    /// <summary>
    /// Runs through Invoke before the blocking ActivateHWID call, so the button cannot be clicked
    /// while it runs.
    /// </summary>
    private void ShowHwidProgress()
    {
        buttonSerialActivate.Enabled = false;
        UseWaitCursor = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511175466);
    }

    private void OnHwidActivated()
    {
        MessageBox.Show(this, ResourceStrings.GetString(1511175507), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        DialogResult = DialogResult.OK;
        Close();
        Application.Restart();
    }

    /// <summary>
    /// Reached when the HWID result starts with the prefix string. An OK from RegistrationForm
    /// closes this form with OK. Otherwise the activate button and hint are restored.
    /// </summary>
    private void OnHwidServerError()
    {
        if (new RegistrationForm
        {
            Owner = this
        }.ShowDialog() == DialogResult.OK)
        {
            DialogResult = DialogResult.OK;
            Close();
        }
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511174973);
    }

    /// <summary>
    /// Only restores the controls. ActivateHWID then calls ShowSerialInput so the next click runs
    /// serial activation.
    /// </summary>
    private void OnHwidFailed()
    {
        labelSerialHint.Text = ResourceStrings.GetString(1511175816);
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
    }

    /// <summary>
    /// Clears the entered serial and shows a different hint from OnHwidFailed. textSerial stays
    /// hidden, so the next click runs HWID activation.
    /// </summary>
    private void OnSerialFailed()
    {
        textSerial.Text = string.Empty;
        UseWaitCursor = false;
        buttonSerialActivate.Enabled = true;
        labelSerialHint.Text = ResourceStrings.GetString(1511175802);
    }
}
