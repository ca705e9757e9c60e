// STAND-IN for Aspose.Email's EWS client interface (see License.cs): the members ElviRia calls.
using System;
using Aspose.Email.Calendar;
using Aspose.Email.PersonalInfo;

namespace Aspose.Email.Clients.Exchange.WebService
{
    public interface IEWSClient : IDisposable
    {
        int Timeout { get; set; }

        ExchangeMailboxInfo GetMailboxInfo(string mailboxAddress);

        ExchangeFolderInfoCollection ListSubFolders(string parentFolderUri);

        ExchangeMessageInfoCollection ListMessages(string folder);

        MailMessage FetchMessage(string uri);

        Contact[] GetContacts(string folder);

        Appointment[] ListAppointments(string folderUri);
    }
}
