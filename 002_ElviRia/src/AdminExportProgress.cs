/*
 * Exports the chosen mailboxes in a modal dialog: the Shown event starts a background thread that
 * handles Mailboxes in order. For each mailbox it writes contacts, calendar items or the folder
 * tree's messages below Destination, in the format named by Kind. Progress and the final result
 * reach the UI thread through Invoke. ExportFolders recurses over the mailbox folders and takes
 * messages lazily from FolderMessages, which applies the date filter and the demo cap.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Aspose.Email;
using Aspose.Email.Calendar;
using Aspose.Email.Clients.Exchange;
using Aspose.Email.Clients.Exchange.WebService;
using Aspose.Email.Mapi;
using Aspose.Email.PersonalInfo;
using Aspose.Email.Storage.Mbox;
using Aspose.Email.Storage.Pst;

namespace ElviRia
{
    /// <summary>
    /// Exports every mailbox in Mailboxes from the client on a worker thread, into Destination.
    /// The dialog has no close box; it closes with OK once everything is written and with Abort on
    /// the first failure.
    /// </summary>
    public sealed class AdminExportProgress : Form
    {
        /// <summary>
        /// While Demo, only this many items of each folder are exported.
        /// </summary>
        public const int DemoLimit = 10;

        public IEWSClient Client { get; set; }
        public List<string> Mailboxes { get; set; }
        private readonly string Kind;
        private readonly string Destination;
        private readonly bool DateFilter;
        private readonly DateTime From;
        private readonly DateTime To;
        private readonly bool Demo;

        private Label statusLabel;
        private ProgressBar progressBar;

        /// <summary>
        /// Without a date filter, the MinValue to MaxValue range only fills the fields;
        /// FolderMessages ignores it unless dateFilter is true.
        /// </summary>
        public AdminExportProgress(IEWSClient client, List<string> mailboxes, string kind, string destination, bool demo)
            : this(client, mailboxes, kind, destination, false, DateTime.MinValue, DateTime.MaxValue, demo)
        {
        }

        public AdminExportProgress(IEWSClient client, List<string> mailboxes, string kind, string destination, bool dateFilter, DateTime from, DateTime to, bool demo)
        {
            InitializeComponent();
            Client = client;
            Mailboxes = mailboxes;
            Kind = kind;
            Destination = destination;
            DateFilter = dateFilter;
            From = from;
            To = to;
            Demo = demo;
            // mailboxes must not be null, since its Count sizes the bar; an empty list exports
            // nothing and the dialog closes with OK.
            progressBar.Maximum = mailboxes.Count;
        }

        private void AdminExportProgress_Shown(object sender, EventArgs e)
        {
            Thread exportThread = new Thread(Export);
            // A background thread does not keep the process alive if the application ends in the
            // middle of an export.
            exportThread.IsBackground = true;
            exportThread.Start();
        }

        private void Export()
        {
            DialogResult result = DialogResult.OK;
            try
            {
                for (int i = 0; i < Mailboxes.Count; i++)
                {
                    string mailbox = Mailboxes[i];
                    // Invoke waits for the UI thread to run the lambda, so the captured i is still
                    // this iteration's value. The bar shows the mailboxes already done, e.g. 2
                    // while the third of five runs.
                    Invoke(new MethodInvoker(() =>
                    {
                        statusLabel.Text = "Exporting " + mailbox + "...";
                        progressBar.Value = i;
                    }));
                    ExportMailbox(mailbox);
                }
            }
            catch (Exception ex)
            {
                // The first failure ends the whole export and skips the remaining mailboxes; the
                // details go only to the console.
                Console.WriteLine("Export failed:\n" + ex);
                result = DialogResult.Abort;
            }
            // Setting DialogResult on the modal form closes it and becomes ShowDialog's return
            // value; the assignment has to run on the UI thread.
            Invoke(new MethodInvoker(() => DialogResult = result));
        }

        private void ExportMailbox(string mailbox)
        {
            ExchangeMailboxInfo info = Client.GetMailboxInfo(mailbox);
            string mailboxPath = Path.Combine(Destination, SafeName(mailbox));
            if (Kind == "contacts")
            {
                string folderPath = Directory.CreateDirectory(Path.Combine(mailboxPath, "Contacts")).FullName;
                Contact[] contacts = Client.GetContacts(info.ContactsUri);
                // Files are numbered from 1 in the order the service returns them; with Demo the
                // loop stops at index DemoLimit, so 25 contacts give 1.vcf to 10.vcf.
                for (int n = 0; n < contacts.Length && !(Demo && n == DemoLimit); n++)
                {
                    contacts[n].Save(Path.Combine(folderPath, (n + 1) + ".vcf"), ContactSaveFormat.VCard);
                }
            }
            else if (Kind == "calendar")
            {
                string folderPath = Directory.CreateDirectory(Path.Combine(mailboxPath, "Calendar")).FullName;
                Appointment[] appointments = Client.ListAppointments(info.CalendarUri);
                for (int n = 0; n < appointments.Length && !(Demo && n == DemoLimit); n++)
                {
                    appointments[n].Save(Path.Combine(folderPath, (n + 1) + ".ics"), AppointmentSaveFormat.Ics);
                }
            }
            else if (Kind == "pst")
            {
                // The PST goes straight into Destination, named after the mailbox plus .pst, so
                // only Destination has to exist.
                Directory.CreateDirectory(Destination);
                using (PersonalStorage pst = PersonalStorage.Create(mailboxPath + ".pst", FileFormatVersion.Unicode))
                {
                    ExportFolders(info.RootUri, mailboxPath, pst.RootFolder, null);
                }
            }
            else if (Kind == "smbox")
            {
                Directory.CreateDirectory(Destination);
                using (MboxrdStorageWriter mbox = new MboxrdStorageWriter(mailboxPath + ".mbox", false))
                {
                    ExportFolders(info.RootUri, mailboxPath, null, mbox);
                }
            }
            else
            {
                // dmbox, msg, eml and any other Kind land here; ExportFolders chooses how each
                // folder is written.
                ExportFolders(info.RootUri, mailboxPath, null, null);
            }
        }

        /// <summary>
        /// Walks the folder tree below parentUri. Messages go into the PST folder or the single MBOX
        /// when one is given, else into one MBOX per folder ("dmbox") or one file per message.
        /// </summary>
        private void ExportFolders(string parentUri, string parentPath, FolderInfo pstParent, MboxrdStorageWriter singleMbox)
        {
            foreach (ExchangeFolderInfo folder in Client.ListSubFolders(parentUri))
            {
                string folderPath = Path.Combine(parentPath, SafeName(folder.DisplayName));
                FolderInfo pstFolder = pstParent == null ? null : pstParent.AddSubFolder(folder.DisplayName);
                MboxrdStorageWriter folderMbox = null;
                if (Kind == "dmbox")
                {
                    // For dmbox, each folder's MBOX sits beside the directory for its subfolders.
                    // Inbox, Inbox/Projects and Sent Items give Inbox.mbox and Sent Items.mbox in
                    // the mailbox folder, and Projects.mbox in its Inbox folder.
                    Directory.CreateDirectory(parentPath);
                    folderMbox = new MboxrdStorageWriter(folderPath + ".mbox", false);
                }
                else if (Kind == "msg" || Kind == "eml")
                {
                    Directory.CreateDirectory(folderPath);
                }
                // n numbers this folder's messages and prefixes their file names, so messages with
                // the same subject do not overwrite each other.
                int n = 0;
                foreach (MailMessage message in FolderMessages(folder.Uri))
                {
                    n++;
                    // The first target that is set wins: PST folder, mailbox-wide MBOX, per-folder
                    // MBOX, else one file per message.
                    if (pstFolder != null)
                    {
                        pstFolder.AddMessage(MapiMessage.FromMailMessage(message));
                    }
                    else if (singleMbox != null)
                    {
                        singleMbox.WriteMessage(message);
                    }
                    else if (folderMbox != null)
                    {
                        folderMbox.WriteMessage(message);
                    }
                    else
                    {
                        // Kind doubles as the extension: the third message, with subject Status,
                        // saved as eml becomes 3_Status.eml; a null subject gives 3_.eml.
                        message.Save(Path.Combine(folderPath, n + "_" + SafeName(message.Subject) + "." + Kind),
                            Kind == "msg" ? SaveOptions.DefaultMsgUnicode : SaveOptions.DefaultEml);
                    }
                }
                if (folderMbox != null)
                {
                    folderMbox.Dispose();
                }
                ExportFolders(folder.Uri, folderPath, pstFolder, singleMbox);
            }
        }

        /// <summary>
        /// The folder's messages within the date filter, at most DemoLimit of them while Demo.
        /// </summary>
        private IEnumerable<MailMessage> FolderMessages(string folderUri)
        {
            // count counts only messages that pass the date filter, so the demo cap applies to
            // exported messages, not listed ones.
            int count = 0;
            foreach (ExchangeMessageInfo messageInfo in Client.ListMessages(folderUri))
            {
                if (Demo && count == DemoLimit)
                {
                    yield break;
                }
                MailMessage message = Client.FetchMessage(messageInfo.UniqueUri);
                // Only calendar dates are compared, so both ends are whole days: with To at 8:00
                // on 1 December, a message from that evening is kept.
                if (DateFilter && (message.Date.Date < From.Date || message.Date.Date > To.Date))
                {
                    continue;
                }
                count++;
                yield return message;
            }
        }

        /// <summary>
        /// A null name becomes empty, and each character from Path.GetInvalidFileNameChars, a set
        /// that depends on the platform, becomes an underscore, e.g. a/b gives a_b.
        /// </summary>
        private static string SafeName(string name)
        {
            string safe = name ?? string.Empty;
            foreach (char c in Path.GetInvalidFileNameChars())
            {
                safe = safe.Replace(c, '_');
            }
            return safe;
        }

        /// <summary>
        /// The Shown handler is wired here, so the export thread starts only after the dialog has
        /// been displayed.
        /// </summary>
        private void InitializeComponent()
        {
            statusLabel = new Label();
            progressBar = new ProgressBar();
            SuspendLayout();
            statusLabel.Location = new System.Drawing.Point(12, 12);
            statusLabel.Name = "statusLabel";
            statusLabel.Size = new System.Drawing.Size(396, 20);
            statusLabel.Text = "Preparing the export...";
            progressBar.Location = new System.Drawing.Point(12, 40);
            progressBar.Name = "progressBar";
            progressBar.Size = new System.Drawing.Size(396, 23);
            ClientSize = new System.Drawing.Size(420, 78);
            ControlBox = false;
            Controls.Add(statusLabel);
            Controls.Add(progressBar);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Name = "AdminExportProgress";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Exporting Mailboxes";
            Shown += AdminExportProgress_Shown;
            ResumeLayout(false);
        }
    }
}
