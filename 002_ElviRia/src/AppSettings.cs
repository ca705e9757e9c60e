using System.Text;

/// <summary>
/// Host, user, password and database start null. Endpoint and tags start from resource defaults.
/// </summary>
public sealed class AppSettings
{
    public AppSettings()
    {
    }

    private string host;
    public string GetHost() { return this.host; }
    public void SetHost(string value) { this.host = value; }
    private string user;
    public string GetUser() { return this.user; }
    public void SetUser(string value) { this.user = value; }
    private string password;
    public string GetPassword() { return this.password; }
    public void SetPassword(string value) { this.password = value; }
    private string database;
    public string GetDatabase() { return this.database; }
    public void SetDatabase(string value) { this.database = value; }
    private string endpoint = ResourceStrings.GetString(1511174658);
    public string GetEndpoint() { return this.endpoint; }
    public void SetEndpoint(string value) { this.endpoint = value; }
    private string[] tags = new string[] {
            ResourceStrings.GetString(1511174779)};
    /// <summary>
    /// Returns the stored array itself, so a caller changing its elements changes these settings.
    /// </summary>
    public string[] GetTags() { return this.tags; }
    public void SetTags(string[] value) { this.tags = value; }
}
