// STAND-IN for Aspose.Email's Exchange mailbox, folder and message descriptions (see
// License.cs). Their URIs are the stand-in EWS client's own "mailstore://" strings.
using System.Collections;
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

    public class ExchangeFolderInfoCollection : IEnumerable<ExchangeFolderInfo>
    {
        private readonly List<ExchangeFolderInfo> items;

        internal ExchangeFolderInfoCollection(List<ExchangeFolderInfo> items)
        {
            this.items = items;
        }

        public int Count
        {
            get { return this.items.Count; }
        }

        public IEnumerator<ExchangeFolderInfo> GetEnumerator()
        {
            return this.items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return this.GetEnumerator();
        }
    }

    public class ExchangeMessageInfo
    {
        internal ExchangeMessageInfo(string uniqueUri)
        {
            this.UniqueUri = uniqueUri;
        }

        public string UniqueUri { get; private set; }
    }

    public class ExchangeMessageInfoCollection : IEnumerable<ExchangeMessageInfo>
    {
        private readonly List<ExchangeMessageInfo> items;

        internal ExchangeMessageInfoCollection(List<ExchangeMessageInfo> items)
        {
            this.items = items;
        }

        public int Count
        {
            get { return this.items.Count; }
        }

        public IEnumerator<ExchangeMessageInfo> GetEnumerator()
        {
            return this.items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return this.GetEnumerator();
        }
    }
}
