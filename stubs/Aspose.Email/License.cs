// STAND-IN, not Aspose's code. Aspose.Email needs a paid licence and is not to be had, so this
// assembly is a stand-in with just the members ElviRia calls, under Aspose.Email's public names
// and namespaces, written from those callers. License: SetLicense finds no valid licence, never
// makes anything licensed and never throws.
namespace Aspose.Email
{
    public class License
    {
        /// <summary>
        /// There is no licence to find: the call returns quietly and the stand-in stays unlicensed.
        /// </summary>
        public void SetLicense(string licenseName)
        {
        }
    }
}
