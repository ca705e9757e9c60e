/*
 * Collects an app registration's client ID, tenant ID and secret plus a mailbox address, obtains
 * an app-only token through MSAL's client-credentials flow, and builds an Aspose EWS client for
 * Exchange Online from it. Loading applies the license state. The proceed button records the
 * chosen auth mode and starts SignIn on a new thread, and SignIn reaches every control through
 * Invoke on the UI thread. On success the client and mailbox address are stored for
 * GetExchangeClient and GetMailboxAddress and the dialog closes with OK. On failure the fields are
 * cleared and the form stays open.
 */
using Aspose.Email.Clients;
using Aspose.Email.Clients.Exchange.WebService;
using Microsoft.Identity.Client;
using System;
using System.Net;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using JalteVex.EasyIntegration;

public sealed partial class LoginForm : Form
{
    private IEWSClient exchangeClient;
    private string mailboxAddress;
    private bool isLicensed;
    private string authMode;
    private bool isDemo;
    private Thread loginThread;
    private TLLInterface licenseInterface = new TLLInterface(AppResources.LicenseBytes(), "<license-key>", false);
    public LoginForm()
    {
        this.InitializeComponent();
        // These are the defaults until LoginForm_Load runs: unlicensed, Basic mode, and demo. If
        // the license interface has no license, they stay as they are.
        this.SetLicensed(false);
        this.SetAuthMode("Basic");
        this.SetDemo(true);
    }

    public IEWSClient GetExchangeClient()
    {
        return this.exchangeClient;
    }

    public void SetExchangeClient(IEWSClient value)
    {
        this.exchangeClient = value;
    }

    public string GetMailboxAddress()
    {
        return this.mailboxAddress;
    }

    public void SetMailboxAddress(string value)
    {
        this.mailboxAddress = value;
    }

    public bool IsLicensed()
    {
        return this.isLicensed;
    }

    public void SetLicensed(bool value)
    {
        this.isLicensed = value;
    }

    public string GetAuthMode()
    {
        return authMode;
    }

    public void SetAuthMode(string value)
    {
        this.authMode = value;
    }

    public bool IsDemo()
    {
        return this.isDemo;
    }

    public void SetDemo(bool value)
    {
        this.isDemo = value;
    }

    private void LoginForm_Load(object sender, EventArgs e)
    {
        // With no license object nothing below runs, so the constructor defaults hold and the
        // modern-auth option keeps its designer state.
        if (this.licenseInterface.MyLicense != null)
        {
            if (this.licenseInterface.MyLicense.IsDemo)
            {
                this.SetDemo(true);
            }
            else
            {
                this.SetDemo(false);
            }
            // A non-demo license whose product name contains "Office 365" is marked unlicensed and
            // cannot pick modern auth. Every other license, demo ones included, is marked licensed
            // with the option enabled.
            if (this.licenseInterface.MyLicense.ProductName.Contains("Office 365") && !IsDemo())
            {
                this.SetLicensed(false);
                this.modernAuthRadioButton.Enabled = false;
                return;
            }
            this.SetLicensed(true);
            this.modernAuthRadioButton.Enabled = true;
        }
    }

    private void ProceedButton_Click(object sender, EventArgs e)
    {
        if (this.modernAuthRadioButton.Checked == true)
        {
            // The null-conditional turns a missing license into null, which is not equal to true,
            // so without a license the feature does not count as blocked.
            if (this.licenseInterface.MyLicense?.BlockedFeatures.Contains("Office 365 ModernAuth Login") == true)
            {
                MessageBox.Show("This feature is not available in the current version, Please upgrade your product.", "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }
            SetAuthMode("modern");
        }
        else
        {
            SetAuthMode("Basic");
        }
        // SignIn runs on its own thread so the token request does not freeze the window, and for
        // that reason it must reach controls only through Invoke.
        this.loginThread = new Thread(delegate ()
        {
            this.SignIn();
        });
        this.loginThread.Start();
    }
    private async void SignIn()
    {
        // Invoke runs ValidateInput on the UI thread and returns its result boxed as object, hence
        // the cast. Validation errors therefore appear before the loading image is shown.
        if (!(bool)this.Invoke(new Func<bool>(ValidateInput)))
        {
            return;
        }
        try
        {
            this.Invoke(new MethodInvoker(ShowLoading));
            AppSettings settings = new AppSettings();
            // The text boxes are copied on the UI thread into a fresh AppSettings, which the token
            // request and the client then use instead of the live controls.
            this.Invoke(new MethodInvoker(delegate ()
            {
                settings.SetEmail(this.emailTextBox.Text);
                settings.SetClientId(this.clientIdTextBox.Text);
                settings.SetTenantId(this.tenantIdTextBox.Text);
                settings.SetClientSecret(this.clientSecretTextBox.Text);
            }));
            // This thread has no synchronization context, so the code after the await may continue
            // on a thread-pool thread, and the later Invoke calls are still required.
            var accessToken = await AcquireAccessTokenAsync(settings);
            // The access token is sent as an OAuth credential, with the e-mail text as the user
            // name. Without a token there is no client, and the sign-in counts as refused.
            NetworkCredential credentials = new OAuthNetworkCredential(settings.GetEmail(), accessToken);
            this.SetExchangeClient(accessToken == null ? null : EWSClient.GetEWSClient("https://outlook.office365.com/EWS/Exchange.asmx", credentials));
            // Token failures are caught inside AcquireAccessTokenAsync, so they end here as a null
            // client rather than in the catch blocks below.
            if (this.GetExchangeClient() != null)
            {
                this.GetExchangeClient().Timeout = 1000000;
                this.SetMailboxAddress(settings.GetEmail());
                this.Invoke(new MethodInvoker(delegate () { base.DialogResult = DialogResult.OK; }));
            }
            else
            {
                this.Invoke(new MethodInvoker(delegate () { MessageBox.Show(this, "Please check the entered details.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand); }));
                this.Invoke(new MethodInvoker(ResetInput));
            }
            this.Invoke(new MethodInvoker(HideLoading));
        }
        catch (System.Net.WebException WEx)
        {
            this.Invoke(new MethodInvoker(delegate ()
            {
                // Both catch paths hide the loading image themselves, because the HideLoading call
                // at the end of the try is skipped when an exception is thrown.
                this.HideLoading();
                try
                {
                    // The message is lowercased before the search so the match ignores case, and
                    // this one case gets a connection hint instead of the raw text.
                    if (WEx.Message.ToLower().Contains("the remote name could not be resolved"))
                    {
                        MessageBox.Show("Please check your Internet connection and try again.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                    else
                    {
                        MessageBox.Show(WEx.Message, "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                catch (Exception)
                {
                }
            }));
        }
        catch (Exception ex)
        {
            this.Invoke(new MethodInvoker(delegate ()
            {
                this.HideLoading();
                MessageBox.Show(ex.Message, "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }));
        }
    }
    /// <summary>
    /// Uses the client-credentials flow with scopes from GetScopes. Any failure is written to the
    /// console and the method returns null instead of throwing.
    /// </summary>
    private static async Task<string> AcquireAccessTokenAsync(AppSettings settings)
    {
        // Configure the MSAL client to get tokens
        var app = ConfidentialClientApplicationBuilder.Create(settings.GetClientId()).WithClientSecret(settings.GetClientSecret()).WithTenantId(settings.GetTenantId()).Build();
        try
        {
            var result = await app.AcquireTokenForClient(settings.GetScopes()).ExecuteAsync();
            return result.AccessToken;
        }
        catch (MsalException ex)
        {
            Console.WriteLine(("Error Acquiring Token:\n" + ex));
        }
        catch (Exception ex)
        {
            Console.WriteLine(("Error Acquiring Token Silently:\n" + ex));
        }
        return null;
    }
    /// <summary>
    /// Checks the fields in the order client ID, tenant ID, secret, e-mail, and reports only the
    /// first empty one per call. False stops the sign-in.
    /// </summary>
    private bool ValidateInput()
    {
        if (this.clientIdTextBox.Text == null || this.clientIdTextBox.Text == string.Empty)
        {
            MessageBox.Show(this, "Please enter your client Id.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            return false;
        }
        if (this.tenantIdTextBox.Text == null || this.tenantIdTextBox.Text == string.Empty)
        {
            MessageBox.Show(this, "Please enter the tenant ID.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            return false;
        }
        if (this.clientSecretTextBox.Text == null || this.clientSecretTextBox.Text == string.Empty)
        {
            MessageBox.Show(this, "Please enter the client secret.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            return false;
        }
        if (this.emailTextBox.Text == null || this.emailTextBox.Text == string.Empty)
        {
            MessageBox.Show(this, "Please enter your Email address.", "NordeLix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            return false;
        }
        return true;
    }
    private void ShowLoading()
    {
        this.loadingPictureBox.Visible = true;
    }
    private void ResetInput()
    {
        this.clientIdTextBox.Text = string.Empty;
        this.tenantIdTextBox.Text = string.Empty;
        this.clientSecretTextBox.Text = string.Empty;
        this.emailTextBox.Text = string.Empty;
        this.clientIdTextBox.Focus();
        // None keeps a modally shown form open, so a failed sign-in leaves the dialog on screen
        // for another attempt.
        base.DialogResult = DialogResult.None;
    }
    private void HideLoading()
    {
        this.loadingPictureBox.Visible = false;
    }
}
