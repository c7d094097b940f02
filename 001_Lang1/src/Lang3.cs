using System.Drawing;
using System.IO;
using System.Reflection;

namespace Lang3
{
    /// <summary>
    /// Button images of language 3, read from this assembly's resources named "Lang3." + file name.
    /// </summary>
    public class Lang
    {
        public Image GetImage(string sFileName)
        {
            Stream stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("Lang3." + sFileName);
            return stream == null ? null : new Bitmap(stream, true);
        }
    }
}
