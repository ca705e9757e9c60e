/*
 * Builds Microsoft identity clients from AppSettings values, gets OAuth tokens and turns an
 * app-only token into an Aspose EWS client. GetEwsClientAsync calls GetConfidentialTokenAsync. A
 * failed token comes back as null, so the caller gets a null client and an error dialog rather
 * than an exception. CreateSessionAsync signs a user in interactively and stores the public client
 * application and its token in an AuthContext, while GetSilentTokenAsync takes such an application
 * and tries cached tokens.
 */
using System;
using Microsoft.Identity.Client;
using System.Net;
using Aspose.Email.Clients;
using Aspose.Email.Clients.Exchange.WebService;
using System.Windows.Forms;
using System.Threading.Tasks;

internal sealed class ExchangeAuthenticator
{
    public static async Task<IEWSClient> GetEwsClientAsync(AppSettings settings)
    {
        // A null token means acquisition already failed and was logged; the credential below is
        // still built, but no client is created.
        string accessToken = await GetConfidentialTokenAsync(settings);

        // The token is app-only, so the e-mail from GetEmail is the identity paired with it.
        NetworkCredential credentials = new OAuthNetworkCredential(settings.GetEmail(), accessToken);
        // Create EWSClient class instance; without a token there is none
        IEWSClient ewsClient = accessToken == null ? null : EWSClient.GetEWSClient(ResourceStrings.GetString(1511170449), credentials);
        if (ewsClient != null)
        {
            // Set explicit Timeout
            ewsClient.Timeout = 10000000;
        }
        else
        {
            // Show Error Message
            MessageBox.Show(ResourceStrings.GetString(1511170535), ResourceStrings.GetString(1511170496), MessageBoxButtons.OK, MessageBoxIcon.Hand);
        }
        return ewsClient;
    }

    public static async Task<AuthContext> CreateSessionAsync(AppSettings settings)
    {
        // Create PublicClient application with required config
        IPublicClientApplication publicClientApplication = PublicClientApplicationBuilder.Create(settings.GetClientId()).WithTenantId(settings.GetTenantId()).WithRedirectUri(settings.GetRedirectUri()).Build();

        AuthenticationResult authResults = null;
        try
        {
            // Getting authentication result
            authResults = await publicClientApplication.AcquireTokenInteractive(settings.GetScopes()).WithUseEmbeddedWebView(true).ExecuteAsync();
        }

        catch (MsalUiRequiredException) {
            // An interaction-required error gets one more interactive attempt; any other
            // exception, or a second failure, propagates to the caller.
            authResults = await publicClientApplication.AcquireTokenInteractive(settings.GetScopes()).WithUseEmbeddedWebView(true).ExecuteAsync();
        }
        // Both attempts either set authResults or throw, so it is non-null here.
        AuthContext authContext = new AuthContext();
        authContext.ClientApplication(publicClientApplication);
        authContext.AccountName(authResults.AccessToken);
        return authContext;
    }

    public static async Task<string> GetSilentTokenAsync(IPublicClientApplication app, AppSettings settings, string str)
    {
        // This first call sits outside the try, so its MsalUiRequiredException reaches the caller;
        // only the second lookup's is caught.
        await app.AcquireTokenSilent(settings.GetScopes(), settings.GetEmail()).ExecuteAsync();
        try
        {
            await app.AcquireTokenSilent(settings.GetScopes(), ResourceStrings.GetString(1511170508)).ExecuteAsync();
        }
        catch (MsalUiRequiredException ex)
        {
            _ = ex.ErrorCode;
        }
        // Every path that completes returns null.
        return null;
    }

    public static async Task<string> GetConfidentialTokenAsync(AppSettings settings)
    {
        IConfidentialClientApplication app;
        // The client ID, secret and tenant come from GetClientId, GetClientSecret and GetTenantId.
        app = ConfidentialClientApplicationBuilder.Create(settings.GetClientId()).WithClientSecret(settings.GetClientSecret()).WithTenantId(settings.GetTenantId()).Build();

        // Any failure yields null and is written to the console.
        try
        {
            // Uses the client-credentials flow, which gets a token for the application itself with
            // no user sign-in.
            AuthenticationResult authResults = await app.AcquireTokenForClient(settings.GetScopes()).ExecuteAsync();

            Console.WriteLine(ResourceStrings.GetString(1511170130) + authResults.ExpiresOn.ToString());
            return authResults.AccessToken;
        }
        catch (MsalException e)
        {
            // MsalException must be caught before Exception, otherwise the general handler would
            // make this one unreachable and the code would not compile.
            Console.WriteLine("Error Acquiring Token:\n" + e);
        }
        catch (Exception exception)
        {
            Console.WriteLine(string.Format(ResourceStrings.GetString(1511170494), exception));
        }
        return null;
    }
}
