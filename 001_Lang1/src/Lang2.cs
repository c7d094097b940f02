using System.Drawing;
using System.IO;
using System.Reflection;

namespace Lang2
{
    /// <summary>
    /// Button images of language 2, read from this assembly's resources named "Lang2." + file name.
    /// </summary>
    public class Lang
    {
        public Image GetImage(string sFileName)
        {
            Stream stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("Lang2." + sFileName);
            return stream == null ? null : new Bitmap(stream, true);
        }
    }
}
