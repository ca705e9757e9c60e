// STAND-IN for Aspose.Email's Exchange mailbox, folder and message descriptions (see
// License.cs). Their URIs are the stand-in EWS client's own "mailstore://" strings.
using System.Collections.Generic;

namespace Aspose.Email.Clients.Exchange
{
    public class ExchangeMailboxInfo
    {
        internal ExchangeMailboxInfo(string rootUri, string contactsUri, string calendarUri)
        {
            this.RootUri = rootUri;
            this.ContactsUri = contactsUri;
            this.CalendarUri = calendarUri;
        }

        public string RootUri { get; private set; }

        public string ContactsUri { get; private set; }

        public string CalendarUri { get; private set; }
    }

    public class ExchangeFolderInfo
    {
        internal ExchangeFolderInfo(string uri, string displayName)
        {
            this.Uri = uri;
            this.DisplayName = displayName;
        }

        public string Uri { get; private set; }

        public string DisplayName { get; private set; }
    }

    public class ExchangeFolderInfoCollection : List<ExchangeFolderInfo>
    {
    }

    public class ExchangeMessageInfo
    {
        internal ExchangeMessageInfo(string uniqueUri)
        {
            this.UniqueUri = uniqueUri;
        }

        public string UniqueUri { get; private set; }
    }

    public class ExchangeMessageInfoCollection : List<ExchangeMessageInfo>
    {
    }
}
