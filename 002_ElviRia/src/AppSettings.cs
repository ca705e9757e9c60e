/*
 * Holds the connection settings as fields behind Get/Set method pairs. The setters do no
 * validation, so null or empty values are stored as given.
 */
using System.Text;

/// <summary>
/// E-mail, client id, tenant id and client secret start null. Redirect URI and scopes start from
/// resource defaults.
/// </summary>
public sealed class AppSettings
{
    public AppSettings()
    {
    }

    private string email;
    public string GetEmail() { return this.email; }
    public void SetEmail(string value) { this.email = value; }
    private string clientId;
    public string GetClientId() { return this.clientId; }
    public void SetClientId(string value) { this.clientId = value; }
    private string tenantId;
    public string GetTenantId() { return this.tenantId; }
    public void SetTenantId(string value) { this.tenantId = value; }
    private string clientSecret;
    public string GetClientSecret() { return this.clientSecret; }
    public void SetClientSecret(string value) { this.clientSecret = value; }
    private string redirectUri = ResourceStrings.GetString(1511174658);
    public string GetRedirectUri() { return this.redirectUri; }
    public void SetRedirectUri(string value) { this.redirectUri = value; }
    /// <summary>
    /// GetScopes returns this array itself, so a caller that changes its elements changes the
    /// stored scopes. The default has exactly one entry.
    /// </summary>
    private string[] scopes = new string[] {
            ResourceStrings.GetString(1511174779)};
    public string[] GetScopes() { return this.scopes; }
    public void SetScopes(string[] value) { this.scopes = value; }
}
