/*
 * Builds a fixed-size about window. A white header docked at the top holds the logo and two
 * labels, a bordered footer is docked at the bottom, and the product, version, note and three
 * caption-and-link pairs sit at fixed coordinates between them. All text, control names and the
 * font family come from ResourceStrings.
 */
using System.Windows.Forms;

public sealed class AboutForm : Form
{
    public AboutForm()
    {
        this.InitializeComponent();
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
    /// Layout is suspended on the form and both panels while the controls are configured, then
    /// performed once at the end. Equal minimum and maximum sizes stop the window from being
    /// resized.
    /// </summary>
    private void InitializeComponent()
    {
        System.ComponentModel.ComponentResourceManager componentResourceManager =
            new System.ComponentModel.ComponentResourceManager(typeof(AboutForm));
        this.headerPanel = new System.Windows.Forms.Panel();
        this.logoPictureBox = new System.Windows.Forms.PictureBox();
        this.titleLabel = new System.Windows.Forms.Label();
        this.brandLabel = new System.Windows.Forms.Label();
        this.noteLabel = new System.Windows.Forms.Label();
        this.footerPanel = new System.Windows.Forms.Panel();
        this.footerLinkLabel = new System.Windows.Forms.LinkLabel();
        this.footerLabel = new System.Windows.Forms.Label();
        this.thirdLinkLabel = new System.Windows.Forms.LinkLabel();
        this.secondLinkLabel = new System.Windows.Forms.LinkLabel();
        this.firstLinkLabel = new System.Windows.Forms.LinkLabel();
        this.thirdCaptionLabel = new System.Windows.Forms.Label();
        this.secondCaptionLabel = new System.Windows.Forms.Label();
        this.firstCaptionLabel = new System.Windows.Forms.Label();
        this.versionLabel = new System.Windows.Forms.Label();
        this.productNameLabel = new System.Windows.Forms.Label();
        this.headerPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.logoPictureBox))
            .BeginInit();
        this.footerPanel.SuspendLayout();
        this.SuspendLayout();
        this.headerPanel.BackColor =
            System.Drawing.Color.White;
        this.headerPanel.BorderStyle =
            System.Windows.Forms.BorderStyle.FixedSingle;
        this.headerPanel.Controls.Add(this.logoPictureBox);
        this.headerPanel.Controls.Add(this.titleLabel);
        this.headerPanel.Controls.Add(this.brandLabel);
        this.headerPanel.Dock = System.Windows.Forms.DockStyle.Top;
        this.headerPanel.Location = new System.Drawing.Point(0, 0);
        this.headerPanel.Name = ResourceStrings.GetString(1511174325);
        this.headerPanel.Size =
            new System.Drawing.Size(520, 100);
        this.headerPanel.TabIndex = 24;
        this.logoPictureBox.Image = AppResources.AboutLogo();
        this.logoPictureBox.Location =
            new System.Drawing.Point(339, 26);
        this.logoPictureBox.Name = ResourceStrings.GetString(1511174304);
        this.logoPictureBox.Size =
            new System.Drawing.Size(162, 44);
        this.logoPictureBox.TabIndex = 2;
        this.logoPictureBox.TabStop = false;
        this.titleLabel.AutoSize = true;
        this.titleLabel.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290),
                14.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point,
                0);
        this.titleLabel.Location =
            new System.Drawing.Point(37, 56);
        this.titleLabel.Name = ResourceStrings.GetString(1511174287);
        this.titleLabel.Size =
            new System.Drawing.Size(226, 24);
        this.titleLabel.TabIndex = 1;
        this.titleLabel.Text = ResourceStrings.GetString(1511174394);
        this.brandLabel.AutoSize = true;
        this.brandLabel.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290),
                14.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                0);
        this.brandLabel.ForeColor =
            System.Drawing.Color.FromArgb(204, 0, 0);
        this.brandLabel.Location =
            new System.Drawing.Point(17, 27);
        this.brandLabel.Name = ResourceStrings.GetString(1511174361);
        this.brandLabel.Size =
            new System.Drawing.Size(116, 24);
        this.brandLabel.TabIndex = 0;
        this.brandLabel.Text = ResourceStrings.GetString(1511174340);
        this.noteLabel.AutoSize = true;
        this.noteLabel.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290), 7f);
        this.noteLabel.Location =
            new System.Drawing.Point(133, 158);
        this.noteLabel.Name = ResourceStrings.GetString(1511174199);
        this.noteLabel.Size =
            new System.Drawing.Size(273, 13);
        this.noteLabel.TabIndex = 27;
        this.noteLabel.Text = ResourceStrings.GetString(1511174178);
        this.footerPanel.BorderStyle =
            System.Windows.Forms.BorderStyle.FixedSingle;
        this.footerPanel.Controls.Add(this.footerLinkLabel);
        this.footerPanel.Controls.Add(this.footerLabel);
        this.footerPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
        this.footerPanel.Location =
            new System.Drawing.Point(0, 270);
        this.footerPanel.Name = ResourceStrings.GetString(1511174241);
        this.footerPanel.Size =
            new System.Drawing.Size(520, 50);
        this.footerPanel.TabIndex = 34;
        this.footerLinkLabel.AutoSize = true;
        this.footerLinkLabel.Location =
            new System.Drawing.Point(160, 28);
        this.footerLinkLabel.Name = ResourceStrings.GetString(1511174252);
        this.footerLinkLabel.Size =
            new System.Drawing.Size(207, 13);
        this.footerLinkLabel.TabIndex = 10;
        this.footerLinkLabel.TabStop = true;
        this.footerLinkLabel.Text = ResourceStrings.GetString(1511174239);
        this.footerLabel.AutoSize = true;
        this.footerLabel.Location =
            new System.Drawing.Point(144, 10);
        this.footerLabel.Name = ResourceStrings.GetString(1511174570);
        this.footerLabel.Size =
            new System.Drawing.Size(234, 13);
        this.footerLabel.TabIndex = 9;
        this.footerLabel.Text = ResourceStrings.GetString(1511174553);
        this.thirdLinkLabel.AutoSize = true;
        this.thirdLinkLabel.Location =
            new System.Drawing.Point(258, 239);
        this.thirdLinkLabel.Name = ResourceStrings.GetString(1511174634);
        this.thirdLinkLabel.Size =
            new System.Drawing.Size(128, 13);
        this.thirdLinkLabel.TabIndex = 33;
        this.thirdLinkLabel.TabStop = true;
        this.thirdLinkLabel.Text = ResourceStrings.GetString(1511174621);
        this.secondLinkLabel.AutoSize = true;
        this.secondLinkLabel.Location =
            new System.Drawing.Point(258, 215);
        this.secondLinkLabel.Name = ResourceStrings.GetString(1511174456);
        this.secondLinkLabel.Size =
            new System.Drawing.Size(117, 13);
        this.secondLinkLabel.TabIndex = 32;
        this.secondLinkLabel.TabStop = true;
        this.secondLinkLabel.Text = ResourceStrings.GetString(1511174443);
        this.firstLinkLabel.AutoSize = true;
        this.firstLinkLabel.Location =
            new System.Drawing.Point(258, 189);
        this.firstLinkLabel.Name = ResourceStrings.GetString(1511174404);
        this.firstLinkLabel.Size =
            new System.Drawing.Size(145, 13);
        this.firstLinkLabel.TabIndex = 31;
        this.firstLinkLabel.TabStop = true;
        this.firstLinkLabel.Text = ResourceStrings.GetString(1511174519);
        this.thirdCaptionLabel.AutoSize = true;
        this.thirdCaptionLabel.Location =
            new System.Drawing.Point(145, 239);
        this.thirdCaptionLabel.Name = ResourceStrings.GetString(1511174486);
        this.thirdCaptionLabel.Size =
            new System.Drawing.Size(44, 13);
        this.thirdCaptionLabel.TabIndex = 30;
        this.thirdCaptionLabel.Text = ResourceStrings.GetString(1511174469);
        this.secondCaptionLabel.AutoSize = true;
        this.secondCaptionLabel.Location =
            new System.Drawing.Point(145, 215);
        this.secondCaptionLabel.Name = ResourceStrings.GetString(1511174835);
        this.secondCaptionLabel.Size =
            new System.Drawing.Size(33, 13);
        this.secondCaptionLabel.TabIndex = 29;
        this.secondCaptionLabel.Text = ResourceStrings.GetString(1511174846);
        this.firstCaptionLabel.AutoSize = true;
        this.firstCaptionLabel.Location =
            new System.Drawing.Point(145, 189);
        this.firstCaptionLabel.Name = ResourceStrings.GetString(1511174826);
        this.firstCaptionLabel.Size =
            new System.Drawing.Size(93, 13);
        this.firstCaptionLabel.TabIndex = 28;
        this.firstCaptionLabel.Text = ResourceStrings.GetString(1511174809);
        this.versionLabel.AutoSize = true;
        this.versionLabel.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290),
                10f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                0);
        this.versionLabel.Location =
            new System.Drawing.Point(225, 139);
        this.versionLabel.Name = ResourceStrings.GetString(1511174799);
        this.versionLabel.Size =
            new System.Drawing.Size(92, 17);
        this.versionLabel.TabIndex = 26;
        this.versionLabel.Text = ResourceStrings.GetString(1511174906);
        this.productNameLabel.AutoSize = true;
        this.productNameLabel.Font =
            new System.Drawing.Font(ResourceStrings.GetString(1511174290),
                12f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point,
                0);
        this.productNameLabel.Location =
            new System.Drawing.Point(132, 117);
        this.productNameLabel.Name = ResourceStrings.GetString(1511174894);
        this.productNameLabel.Size =
            new System.Drawing.Size(293, 20);
        this.productNameLabel.TabIndex = 25;
        this.productNameLabel.Text = ResourceStrings.GetString(1511174877);
        this.AutoScaleDimensions =
            new System.Drawing.SizeF(6f, 13f);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize =
            new System.Drawing.Size(520, 320);
        this.Controls.Add(this.headerPanel);
        this.Controls.Add(this.noteLabel);
        this.Controls.Add(this.footerPanel);
        this.Controls.Add(this.thirdLinkLabel);
        this.Controls.Add(this.secondLinkLabel);
        this.Controls.Add(this.firstLinkLabel);
        this.Controls.Add(this.thirdCaptionLabel);
        this.Controls.Add(this.secondCaptionLabel);
        this.Controls.Add(this.firstCaptionLabel);
        this.Controls.Add(this.versionLabel);
        this.Controls.Add(this.productNameLabel);
        this.Icon = ((System.Drawing.Icon)(componentResourceManager.GetObject(ResourceStrings.GetString(1511174693))));
        this.MaximizeBox = false;
        this.MaximumSize =
            new System.Drawing.Size(536, 359);
        this.MinimizeBox = false;
        this.MinimumSize =
            new System.Drawing.Size(536, 359);
        this.Name = ResourceStrings.GetString(1511174676);
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = ResourceStrings.GetString(1511174676);
        this.headerPanel.ResumeLayout(false);
        this.headerPanel.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)(this.logoPictureBox)).EndInit();
        this.footerPanel.ResumeLayout(false);
        this.footerPanel.PerformLayout();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    private System.ComponentModel.IContainer
        components;

    private System.Windows.Forms.Panel headerPanel;

    private System.Windows.Forms.PictureBox logoPictureBox;

    private System.Windows.Forms.Label titleLabel;

    private System.Windows.Forms.Label brandLabel;

    private System.Windows.Forms.Label noteLabel;

    private System.Windows.Forms.Panel footerPanel;

    private System.Windows.Forms.LinkLabel footerLinkLabel;

    private System.Windows.Forms.Label footerLabel;

    private System.Windows.Forms.LinkLabel thirdLinkLabel;

    private System.Windows.Forms.LinkLabel secondLinkLabel;

    private System.Windows.Forms.LinkLabel firstLinkLabel;

    private System.Windows.Forms.Label thirdCaptionLabel;

    private System.Windows.Forms.Label secondCaptionLabel;

    private System.Windows.Forms.Label firstCaptionLabel;

    private System.Windows.Forms.Label versionLabel;

    private System.Windows.Forms.Label productNameLabel;
}
