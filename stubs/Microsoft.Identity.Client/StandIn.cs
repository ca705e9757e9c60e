// STAND-IN, not Microsoft's library. A plain stand-in for the sign-in service (MSAL), which is not
// rebuilt here: only the members ElviRia's LoginForm calls, under MSAL's public names and
// namespace, written from that caller. It issues a fresh random access token when client id,
// client secret and tenant id are all non-empty, and throws an MsalServiceException naming what
// is missing otherwise. Nothing is sent anywhere.
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Threading.Tasks;

namespace Microsoft.Identity.Client
{
    public sealed class ConfidentialClientApplicationBuilder
    {
        private readonly string clientId;
        private string clientSecret;
        private string tenantId;

        private ConfidentialClientApplicationBuilder(string clientId)
        {
            this.clientId = clientId;
        }

        public static ConfidentialClientApplicationBuilder Create(string clientId)
        {
            return new ConfidentialClientApplicationBuilder(clientId);
        }

        public ConfidentialClientApplicationBuilder WithClientSecret(string clientSecret)
        {
            this.clientSecret = clientSecret;
            return this;
        }

        public ConfidentialClientApplicationBuilder WithTenantId(string tenantId)
        {
            this.tenantId = tenantId;
            return this;
        }

        /// <summary>
        /// Never fails: like the real builder, missing values are only reported when a token is
        /// requested.
        /// </summary>
        public IConfidentialClientApplication Build()
        {
            return new ConfidentialClientApplication(this.clientId, this.clientSecret, this.tenantId);
        }
    }

    public interface IConfidentialClientApplication
    {
        AcquireTokenForClientParameterBuilder AcquireTokenForClient(IEnumerable<string> scopes);
    }

    internal sealed class ConfidentialClientApplication : IConfidentialClientApplication
    {
        private readonly string clientId;
        private readonly string clientSecret;
        private readonly string tenantId;

        internal ConfidentialClientApplication(string clientId, string clientSecret, string tenantId)
        {
            this.clientId = clientId;
            this.clientSecret = clientSecret;
            this.tenantId = tenantId;
        }

        public AcquireTokenForClientParameterBuilder AcquireTokenForClient(IEnumerable<string> scopes)
        {
            return new AcquireTokenForClientParameterBuilder(this);
        }

        /// <summary>
        /// Reports the first missing value in the order client id, client secret, tenant id.
        /// </summary>
        internal AuthenticationResult IssueToken()
        {
            if (string.IsNullOrEmpty(this.clientId))
            {
                throw new MsalServiceException("invalid_client", "No client id was given.");
            }
            if (string.IsNullOrEmpty(this.clientSecret))
            {
                throw new MsalServiceException("invalid_client", "No client secret was given.");
            }
            if (string.IsNullOrEmpty(this.tenantId))
            {
                throw new MsalServiceException("invalid_request", "No tenant id was given.");
            }
            byte[] bytes = new byte[32];
            using (RandomNumberGenerator random = RandomNumberGenerator.Create())
            {
                random.GetBytes(bytes);
            }
            return new AuthenticationResult(Convert.ToBase64String(bytes));
        }
    }

    public sealed class AcquireTokenForClientParameterBuilder
    {
        private readonly ConfidentialClientApplication application;

        internal AcquireTokenForClientParameterBuilder(ConfidentialClientApplication application)
        {
            this.application = application;
        }

        /// <summary>
        /// A refusal comes back as a faulted task, so it is thrown where the task is awaited.
        /// </summary>
        public Task<AuthenticationResult> ExecuteAsync()
        {
            return Task.Run(() => this.application.IssueToken());
        }
    }

    public sealed class AuthenticationResult
    {
        internal AuthenticationResult(string accessToken)
        {
            this.AccessToken = accessToken;
        }

        public string AccessToken { get; private set; }
    }

    public class MsalException : Exception
    {
        public MsalException(string errorCode, string errorMessage)
            : base(errorCode + ": " + errorMessage)
        {
        }
    }

    public class MsalServiceException : MsalException
    {
        public MsalServiceException(string errorCode, string errorMessage)
            : base(errorCode, errorMessage)
        {
        }
    }
}
