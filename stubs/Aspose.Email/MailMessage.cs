// STAND-IN for Aspose.Email's MailMessage and SaveOptions (see License.cs): a message from the
// local mail store, held as a MimeKit message. EML is written by MimeKit, MSG by MsgKit.
using System;
using System.IO;
using MimeKit;

namespace Aspose.Email
{
    public class MailMessage
    {
        internal MailMessage(MimeMessage mime)
        {
            this.Mime = mime;
        }

        internal MimeMessage Mime { get; private set; }

        /// <summary>
        /// The Date header in local time; DateTime.MinValue when the message has none.
        /// </summary>
        public DateTime Date
        {
            get
            {
                if (this.Mime.Date == DateTimeOffset.MinValue)
                {
                    return DateTime.MinValue;
                }
                return this.Mime.Date.LocalDateTime;
            }
        }

        public string Subject
        {
            get { return this.Mime.Subject; }
        }

        public void Save(string fileName, SaveOptions options)
        {
            if (options == null)
            {
                throw new ArgumentNullException("options");
            }
            if (options.Kind == SaveOptions.SaveKind.Eml)
            {
                this.Mime.WriteTo(fileName);
                return;
            }
            using (MemoryStream eml = new MemoryStream())
            {
                this.Mime.WriteTo(eml);
                eml.Position = 0;
                using (FileStream msg = new FileStream(fileName, FileMode.Create, FileAccess.ReadWrite))
                {
                    MsgKit.Converter.ConvertEmlToMsg(eml, msg);
                }
            }
        }
    }

    public class SaveOptions
    {
        internal enum SaveKind
        {
            Eml,
            MsgUnicode
        }

        private SaveOptions(SaveKind kind)
        {
            this.Kind = kind;
        }

        internal SaveKind Kind { get; private set; }

        public static SaveOptions DefaultEml
        {
            get { return new SaveOptions(SaveKind.Eml); }
        }

        public static SaveOptions DefaultMsgUnicode
        {
            get { return new SaveOptions(SaveKind.MsgUnicode); }
        }
    }
}
