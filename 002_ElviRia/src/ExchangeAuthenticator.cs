using System;
using Microsoft.Identity.Client;
using System.Net;
using Aspose.Email.Clients;
using Aspose.Email.Clients.Exchange.WebService;
using System.Windows.Forms;
using System.Threading.Tasks;

/// <summary>
/// Builds mail clients and tokens from AppSettings, either through interactive user sign-in or with
/// the application's own credentials.
/// </summary>
internal sealed class ExchangeAuthenticator
{
    public static async Task<IEWSClient> GetEwsClientAsync(AppSettings mgSetting)
    {
        string accessToken = await GetConfidentialTokenAsync(mgSetting);

        // The token is app-only, so the host from GetHost is the identity paired with it.
        NetworkCredential credentials = new OAuthNetworkCredential(mgSetting.GetHost(), accessToken);
        // Create EWSClient class instance; without a token there is none
        IEWSClient ewsClient = accessToken == null ? null : EWSClient.GetEWSClient(ResourceStrings.agc(1511170449), credentials);
        if (ewsClient != null)
        {
            // Set explicit Timeout
            ewsClient.Timeout = 10000000;
        }
        else
        {
            // Show Error Message
            MessageBox.Show(ResourceStrings.agc(1511170535), ResourceStrings.agc(1511170496), MessageBoxButtons.OK, MessageBoxIcon.Hand);
        }
        return ewsClient;
    }

    public static async Task<AuthContext> CreateSessionAsync(AppSettings mySetting)
    {
        // Create PublicClient application with required config
        IPublicClientApplication publicClientApplication = PublicClientApplicationBuilder.Create(mySetting.GetUser()).WithTenantId(mySetting.GetPassword()).WithRedirectUri(mySetting.GetEndpoint()).Build();

        AuthenticationResult authResults = null;
        try
        {
            // Getting authentication result
            authResults = await publicClientApplication.AcquireTokenInteractive(mySetting.GetTags()).WithUseEmbeddedWebView(true).ExecuteAsync();
        }

        catch (MsalUiRequiredException) {
            // The interactive request is retried once; if it fails again, the exception reaches
            // the caller.
            authResults = await publicClientApplication.AcquireTokenInteractive(mySetting.GetTags()).WithUseEmbeddedWebView(true).ExecuteAsync();
        }
        AuthContext authContext = new AuthContext();
        authContext.ClientApplication(publicClientApplication);
        authContext.AccountName(authResults.AccessToken);
        return authContext;
    }

    public static async Task<string> GetSilentTokenAsync(IPublicClientApplication app, AppSettings mySetting, string str)
    {
        await app.AcquireTokenSilent(mySetting.GetTags(), mySetting.GetHost()).ExecuteAsync();
        try
        {
            await app.AcquireTokenSilent(mySetting.GetTags(), ResourceStrings.agc(1511170508)).ExecuteAsync();
        }
        catch (MsalUiRequiredException ex)
        {
            _ = ex.ErrorCode;
        }
        return null;
    }

    public static async Task<string> GetConfidentialTokenAsync(AppSettings mgSetting)
    {
        IConfidentialClientApplication app;
        // The client ID, secret and tenant come from GetUser, GetDatabase and GetPassword.
        app = ConfidentialClientApplicationBuilder.Create(mgSetting.GetUser()).WithClientSecret(mgSetting.GetDatabase()).WithTenantId(mgSetting.GetPassword()).Build();

        // Any failure yields null and is written to the console.
        try
        {
            AuthenticationResult authResults = await app.AcquireTokenForClient(mgSetting.GetTags()).ExecuteAsync();

            Console.WriteLine(ResourceStrings.agc(1511170130) + authResults.ExpiresOn.ToString());
            return authResults.AccessToken;
        }
        catch (MsalException e)
        {
            Console.WriteLine("Error Acquiring Token:\n" + e);
        }
        catch (Exception exception)
        {
            Console.WriteLine(string.Format(ResourceStrings.agc(1511170494), exception));
        }
        return null;
    }
}
