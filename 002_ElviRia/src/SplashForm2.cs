/*
 * Shows a fixed-size window whose only content is a background image and icon from the form's
 * resources.
 */
using System.Windows.Forms;

public sealed class SplashForm2 : Form
{
    public SplashForm2()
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

    private void InitializeComponent()
    {
        var componentResourceManager = new System.ComponentModel.ComponentResourceManager(typeof(SplashForm2));
        base.SuspendLayout();
        this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.BackgroundImage = ((System.Drawing.Image)(componentResourceManager.GetObject(ResourceStrings.GetString(1511170339))));
        this.ClientSize = new System.Drawing.Size(732, 419);
        this.Icon = ((System.Drawing.Icon)(componentResourceManager.GetObject(ResourceStrings.GetString(1511174693))));
        this.MaximizeBox = false;
        this.MaximumSize = new System.Drawing.Size(748, 458);
        this.MinimizeBox = false;
        this.MinimumSize = new System.Drawing.Size(748, 458);
        this.Name = ResourceStrings.GetString(1511170335);
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = ResourceStrings.GetString(1511170317);
        base.ResumeLayout(false);
    }

    private System.ComponentModel.IContainer components;
}
