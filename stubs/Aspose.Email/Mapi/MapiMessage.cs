// STAND-IN for Aspose.Email's MapiMessage (see License.cs): only carries a MailMessage to the
// stand-in PST writer.
namespace Aspose.Email.Mapi
{
    public class MapiMessage
    {
        private MapiMessage(MailMessage message)
        {
            this.Message = message;
        }

        internal MailMessage Message { get; private set; }

        public static MapiMessage FromMailMessage(MailMessage msg)
        {
            return new MapiMessage(msg);
        }
    }
}
