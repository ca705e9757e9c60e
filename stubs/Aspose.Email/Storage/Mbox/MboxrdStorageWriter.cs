// STAND-IN for Aspose.Email's MBOXRD writer (see License.cs). MimeKit writes each message; this
// class adds the "From " separator line and the MBOXRD quoting (one more '>' before every line
// that reads ">*From ").
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using MimeKit;

namespace Aspose.Email.Storage.Mbox
{
    public class MboxrdStorageWriter : IDisposable
    {
        private static readonly byte[] FromBytes = Encoding.ASCII.GetBytes("From ");
        private readonly FileStream stream;

        /// <summary>
        /// The file is created (or emptied) here; it stays open until Dispose.
        /// </summary>
        public MboxrdStorageWriter(string filePath, bool leaveOpen)
        {
            this.stream = new FileStream(filePath, FileMode.Create, FileAccess.Write);
        }

        public void WriteMessage(MailMessage msg)
        {
            MailboxAddress sender = msg.Mime.From.Mailboxes.FirstOrDefault();
            string address = sender != null && !string.IsNullOrEmpty(sender.Address) ? sender.Address : "MAILER-DAEMON";
            DateTime date = msg.Mime.Date == DateTimeOffset.MinValue ? DateTime.UtcNow : msg.Mime.Date.UtcDateTime;
            // asctime form, as mbox separator lines use it: "Thu Jan  2 03:04:05 2025".
            string separator = "From " + address + " "
                + date.ToString("ddd MMM ", CultureInfo.InvariantCulture)
                + date.Day.ToString(CultureInfo.InvariantCulture).PadLeft(2)
                + date.ToString(" HH:mm:ss yyyy", CultureInfo.InvariantCulture) + "\n";
            this.WriteBytes(Encoding.ASCII.GetBytes(separator));

            byte[] body;
            using (MemoryStream buffer = new MemoryStream())
            {
                FormatOptions options = FormatOptions.Default.Clone();
                options.NewLineFormat = NewLineFormat.Unix;
                msg.Mime.WriteTo(options, buffer);
                body = buffer.ToArray();
            }
            int start = 0;
            while (start < body.Length)
            {
                int end = Array.IndexOf(body, (byte)'\n', start);
                int next = end < 0 ? body.Length : end + 1;
                if (IsFromLine(body, start, next))
                {
                    this.stream.WriteByte((byte)'>');
                }
                this.stream.Write(body, start, next - start);
                if (end < 0)
                {
                    this.stream.WriteByte((byte)'\n');
                }
                start = next;
            }
            // A blank line ends each message.
            this.stream.WriteByte((byte)'\n');
        }

        public void Dispose()
        {
            this.stream.Dispose();
        }

        private void WriteBytes(byte[] bytes)
        {
            this.stream.Write(bytes, 0, bytes.Length);
        }

        private static bool IsFromLine(byte[] data, int start, int end)
        {
            int i = start;
            while (i < end && data[i] == (byte)'>')
            {
                i++;
            }
            if (end - i < FromBytes.Length)
            {
                return false;
            }
            for (int k = 0; k < FromBytes.Length; k++)
            {
                if (data[i + k] != FromBytes[k])
                {
                    return false;
                }
            }
            return true;
        }
    }
}
