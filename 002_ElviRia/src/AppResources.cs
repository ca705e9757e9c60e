using System.Drawing;
using System.IO;

/// <summary>
/// The program's embedded data: its licence init chunk, and a blank placeholder for the missing
/// about-box art.
/// </summary>
public static class AppResources
{
    public static byte[] LicenseBytes()
    {
        using (Stream stream = typeof(AppResources).Assembly.GetManifestResourceStream("LicenseChunk.json"))
        using (MemoryStream bytes = new MemoryStream())
        {
            stream.CopyTo(bytes);
            return bytes.ToArray();
        }
    }

    public static Bitmap AboutLogo()
    {
        return new Bitmap(162, 44);
    }
}
