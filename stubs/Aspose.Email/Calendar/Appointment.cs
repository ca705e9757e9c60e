// STAND-IN for Aspose.Email's Appointment (see License.cs): a calendar item from the local mail
// store, written back as the store's own .ics file.
using System.IO;

namespace Aspose.Email.Calendar
{
    public class Appointment
    {
        private readonly byte[] icalendar;

        internal Appointment(byte[] icalendar)
        {
            this.icalendar = icalendar;
        }

        public void Save(string path, AppointmentSaveFormat saveFormat)
        {
            File.WriteAllBytes(path, this.icalendar);
        }
    }

    public enum AppointmentSaveFormat
    {
        Ics
    }
}
