// STAND-IN for Aspose.Email's OAuthNetworkCredential (see License.cs): a user name and an access
// token, handed to the stand-in EWS client.
using System.Net;

namespace Aspose.Email.Clients
{
    public class OAuthNetworkCredential : NetworkCredential
    {
        public OAuthNetworkCredential(string username, string accessToken)
            : base(username, string.Empty)
        {
            this.Token = accessToken;
        }

        internal string Token { get; private set; }
    }
}
