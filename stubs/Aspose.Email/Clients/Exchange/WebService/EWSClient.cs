// STAND-IN for Aspose.Email's EWSClient (see License.cs). It serves a local mail store folder in
// place of Exchange Online: the folder named by the environment variable ELVIRIA_MAILSTORE, never
// the host of the URL it is given. The store holds one folder per mailbox address; in it, mail
// folders are subfolders (they may nest) holding .eml files, "Contacts" holds .vcf files and
// "Calendar" holds .ics files. Folder and message URIs are this stand-in's own strings:
// "mailstore://<mailbox folder>/<path inside it>".
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using Aspose.Email.Calendar;
using Aspose.Email.PersonalInfo;
using MimeKit;

namespace Aspose.Email.Clients.Exchange.WebService
{
    public static class EWSClient
    {
        internal const string MailStoreVariable = "ELVIRIA_MAILSTORE";

        /// <summary>
        /// An empty access token is refused as the server would (401). A store that cannot be
        /// found is reported like a host that cannot be reached. A user name that is no mailbox in
        /// the store is a refused sign-in: the result is null.
        /// </summary>
        public static IEWSClient GetEWSClient(string mailboxUri, NetworkCredential credentials)
        {
            OAuthNetworkCredential oauth = credentials as OAuthNetworkCredential;
            string token = oauth != null ? oauth.Token : (credentials != null ? credentials.Password : null);
            if (string.IsNullOrEmpty(token))
            {
                throw new WebException("The remote server returned an error: (401) Unauthorized.", WebExceptionStatus.ProtocolError);
            }
            string store = Environment.GetEnvironmentVariable(MailStoreVariable);
            if (string.IsNullOrEmpty(store) || !Directory.Exists(store))
            {
                Uri parsed;
                string host = Uri.TryCreate(mailboxUri, UriKind.Absolute, out parsed) ? parsed.Host : mailboxUri;
                throw new WebException("The remote name could not be resolved: '" + host + "' (stand-in: " + MailStoreVariable + " names no mail store folder)", WebExceptionStatus.NameResolutionFailure);
            }
            MailStoreClient client = new MailStoreClient(store);
            if (client.FindMailbox(credentials.UserName) == null)
            {
                return null;
            }
            return client;
        }
    }

    internal sealed class MailStoreClient : IEWSClient
    {
        private const string Scheme = "mailstore://";
        private const string ContactsFolder = "Contacts";
        private const string CalendarFolder = "Calendar";
        private readonly string store;

        internal MailStoreClient(string store)
        {
            this.store = store;
        }

        public int Timeout { get; set; }

        /// <summary>
        /// The mailbox folder whose name is the address, compared without case; null if none.
        /// </summary>
        internal string FindMailbox(string address)
        {
            if (string.IsNullOrEmpty(address))
            {
                return null;
            }
            return Directory.GetDirectories(this.store)
                .Select(Path.GetFileName)
                .FirstOrDefault(name => string.Equals(name, address.Trim(), StringComparison.OrdinalIgnoreCase));
        }

        public ExchangeMailboxInfo GetMailboxInfo(string mailboxAddress)
        {
            string mailbox = this.FindMailbox(mailboxAddress);
            if (mailbox == null)
            {
                throw new InvalidOperationException("The SMTP address has no mailbox associated with it: " + mailboxAddress);
            }
            string root = Scheme + mailbox + "/";
            return new ExchangeMailboxInfo(root, root + ContactsFolder, root + CalendarFolder);
        }

        /// <summary>
        /// Lists the mail folders below a folder. At a mailbox's root, Contacts and Calendar are
        /// left out: they are reached through ContactsUri and CalendarUri.
        /// </summary>
        public ExchangeFolderInfoCollection ListSubFolders(string parentFolderUri)
        {
            int depth;
            string path = this.ResolveDirectory(parentFolderUri, out depth);
            ExchangeFolderInfoCollection folders = new ExchangeFolderInfoCollection();
            foreach (string name in Directory.GetDirectories(path).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal))
            {
                if (depth == 0 && IsContactsOrCalendar(name))
                {
                    continue;
                }
                folders.Add(new ExchangeFolderInfo(Child(parentFolderUri, name), name));
            }
            return folders;
        }

        public ExchangeMessageInfoCollection ListMessages(string folder)
        {
            ExchangeMessageInfoCollection messages = new ExchangeMessageInfoCollection();
            messages.AddRange(this.ListFiles(folder, "*.eml").Select(name => new ExchangeMessageInfo(Child(folder, name))));
            return messages;
        }

        public MailMessage FetchMessage(string uri)
        {
            return new MailMessage(MimeMessage.Load(this.ResolveFile(uri)));
        }

        public Contact[] GetContacts(string folder)
        {
            return this.ListFiles(folder, "*.vcf")
                .Select(name => new Contact(File.ReadAllBytes(this.ResolveFile(Child(folder, name)))))
                .ToArray();
        }

        public Appointment[] ListAppointments(string folderUri)
        {
            return this.ListFiles(folderUri, "*.ics")
                .Select(name => new Appointment(File.ReadAllBytes(this.ResolveFile(Child(folderUri, name)))))
                .ToArray();
        }

        public void Dispose()
        {
        }

        private static string Child(string folderUri, string name)
        {
            return folderUri.TrimEnd('/') + "/" + name;
        }

        private static bool IsContactsOrCalendar(string name)
        {
            return string.Equals(name, ContactsFolder, StringComparison.OrdinalIgnoreCase) || string.Equals(name, CalendarFolder, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// A mailbox without a Contacts or Calendar folder in the store has an empty one, as every
        /// Exchange mailbox has both.
        /// </summary>
        private IEnumerable<string> ListFiles(string folderUri, string pattern)
        {
            int depth;
            string path = this.Resolve(folderUri, out depth);
            if (depth == 1 && IsContactsOrCalendar(Path.GetFileName(path)) && !Directory.Exists(path))
            {
                return new string[0];
            }
            if (!Directory.Exists(path))
            {
                throw NotFound(folderUri);
            }
            return Directory.GetFiles(path, pattern).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal);
        }

        private string ResolveDirectory(string uri, out int depth)
        {
            string path = this.Resolve(uri, out depth);
            if (!Directory.Exists(path))
            {
                throw NotFound(uri);
            }
            return path;
        }

        private string ResolveFile(string uri)
        {
            int depth;
            string path = this.Resolve(uri, out depth);
            if (depth == 0 || !File.Exists(path))
            {
                throw NotFound(uri);
            }
            return path;
        }

        /// <summary>
        /// Turns "mailstore://mailbox/a/b" into a path inside that mailbox's folder; depth counts
        /// the segments after the mailbox. Segments "." and ".." are refused, so no URI leads out
        /// of the store.
        /// </summary>
        private string Resolve(string uri, out int depth)
        {
            if (uri == null || !uri.StartsWith(Scheme, StringComparison.OrdinalIgnoreCase))
            {
                throw NotFound(uri);
            }
            string[] segments = uri.Substring(Scheme.Length).Split(new char[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            string mailbox = segments.Length > 0 ? this.FindMailbox(segments[0]) : null;
            if (mailbox == null)
            {
                throw NotFound(uri);
            }
            string path = Path.Combine(this.store, mailbox);
            for (int i = 1; i < segments.Length; i++)
            {
                if (segments[i] == "." || segments[i] == ".." || segments[i].IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
                {
                    throw NotFound(uri);
                }
                path = Path.Combine(path, segments[i]);
            }
            depth = segments.Length - 1;
            return path;
        }

        private static InvalidOperationException NotFound(string uri)
        {
            return new InvalidOperationException("The specified object was not found in the store: " + uri);
        }
    }
}
