// STAND-IN for Aspose.Email's PST writer (see License.cs). No served package writes Outlook PST
// files, so this is a plain stand-in: the file it makes at the .pst path is NOT a PST but its
// own simple container, which says so in its first lines. Layout (UTF-8 text lines, LF):
//   ELVIRIA-STANDIN-PST 1
//   # not an Outlook PST: ...
//   FOLDER <folder path>                       one line per AddSubFolder
//   MESSAGE <byte count> <folder path>         then that many bytes of the message as EML, then LF
// Folder paths are the folder names joined with '/', the root folder being "/".
using System;
using System.IO;
using System.Text;
using Aspose.Email.Mapi;

namespace Aspose.Email.Storage.Pst
{
    public enum FileFormatVersion
    {
        Unicode
    }

    public class PersonalStorage : IDisposable
    {
        private readonly FileStream stream;

        private PersonalStorage(string path)
        {
            this.stream = new FileStream(path, FileMode.Create, FileAccess.Write);
            this.WriteLine("ELVIRIA-STANDIN-PST 1");
            this.WriteLine("# not an Outlook PST: a plain container written by ElviRia's Aspose.Email stand-in");
            this.RootFolder = new FolderInfo(this, "/");
        }

        public FolderInfo RootFolder { get; private set; }

        public static PersonalStorage Create(string path, FileFormatVersion version)
        {
            return new PersonalStorage(path);
        }

        public void Dispose()
        {
            this.stream.Dispose();
        }

        internal void WriteLine(string line)
        {
            byte[] bytes = Encoding.UTF8.GetBytes(line.Replace('\r', ' ').Replace('\n', ' ') + "\n");
            this.stream.Write(bytes, 0, bytes.Length);
        }

        internal void WriteMessage(string folderPath, MailMessage message)
        {
            using (MemoryStream eml = new MemoryStream())
            {
                message.Mime.WriteTo(eml);
                this.WriteLine("MESSAGE " + eml.Length + " " + folderPath);
                eml.Position = 0;
                eml.CopyTo(this.stream);
            }
            this.stream.WriteByte((byte)'\n');
        }
    }

    public class FolderInfo
    {
        private readonly PersonalStorage storage;
        private readonly string path;

        internal FolderInfo(PersonalStorage storage, string path)
        {
            this.storage = storage;
            this.path = path;
        }

        public FolderInfo AddSubFolder(string name)
        {
            string childPath = this.path.TrimEnd('/') + "/" + name;
            this.storage.WriteLine("FOLDER " + childPath);
            return new FolderInfo(this.storage, childPath);
        }

        public void AddMessage(MapiMessage message)
        {
            this.storage.WriteMessage(this.path, message.Message);
        }
    }
}
