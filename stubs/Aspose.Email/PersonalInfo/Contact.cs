// STAND-IN for Aspose.Email's Contact (see License.cs): a contact from the local mail store,
// written back as the store's own .vcf file.
using System.IO;

namespace Aspose.Email.PersonalInfo
{
    public class Contact
    {
        private readonly byte[] vcard;

        internal Contact(byte[] vcard)
        {
            this.vcard = vcard;
        }

        public void Save(string filePath, ContactSaveFormat format)
        {
            File.WriteAllBytes(filePath, this.vcard);
        }
    }

    public enum ContactSaveFormat
    {
        VCard
    }
}
