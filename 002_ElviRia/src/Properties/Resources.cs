/*
 * Each property builds a new blank bitmap on every read, 32 by 32 pixels for the folder and
 * loading images and 16 by 16 for the menu icons, so each caller owns the image it gets.
 */
using System.Drawing;

namespace ElviRia.Properties
{
    /// <summary>
    /// Blank placeholders for the dashboard's missing art.
    /// </summary>
    internal static class Resources
    {
        internal static Bitmap Folder { get { return new Bitmap(32, 32); } }
        internal static Bitmap Folder_1 { get { return new Bitmap(32, 32); } }
        internal static Bitmap loading { get { return new Bitmap(32, 32); } }
        internal static Bitmap buy_now { get { return new Bitmap(16, 16); } }
        internal static Bitmap exit { get { return new Bitmap(16, 16); } }
    }
}
