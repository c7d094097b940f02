/*
 * Lists the executing assembly's embedded resources whose names contain ".jpg" and loads them as
 * bitmaps. A caller can ask for an image by full resource name, or by a language number that picks
 * this assembly or another Lang class. The name list and its count are built together by
 * Initialize the first time a member that needs them finds the list null, and are reused
 * afterwards. GetImage and GetImage1 return null instead of throwing when a lookup fails.
 */
using System;
using System.Collections;
using System.Drawing;
using System.IO;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Lang1
{
    public class Lang
    {
        /// <summary>
        /// Number of names added to m_sScripts, equal to its Count once Initialize has run.
        /// </summary>
        private int m_iScriptCount;
        private string m_sLatestVersion;
        /// <summary>
        /// Full manifest resource names that passed the ".jpg" test; null until Initialize runs.
        /// </summary>
        private ArrayList m_sScripts;

        public int ScriptCount
        {
            get
            {
                if (m_sScripts == null)
                {
                    Initialize();
                }
                return this.m_iScriptCount;
            }
        }

        public ArrayList ScriptsArrayList
        {
            get
            {
                if (m_sScripts == null)
                {
                    Initialize();
                }
                // Returns a new list, so callers can add or remove items without changing the
                // cached names.
                return new ArrayList(m_sScripts);
            }
        }

        /// <summary>
        /// Unlike GetImage1, this expects the full resource name, prefix included; there is no try
        /// block here, so any exception from loading reaches the caller.
        /// </summary>
        public Image GetImages(string sFileName)
        {
            Image image = null;
            Assembly assembly = Assembly.GetExecutingAssembly();
            if (m_sScripts == null)
            {
                Initialize();
            }
            foreach (object script in this.m_sScripts)
            {
                // Compares the trimmed, upper-cased argument with each full resource name using
                // text comparison, so case is ignored.
                if (Operators.ConditionalCompareObjectEqual(Strings.UCase(Strings.Trim(sFileName)), script, true))
                {
                    // Opens the stream with the matched resource name, which the match above found
                    // whatever the case and spaces of the argument; no match leaves the result null.
                    image = new Bitmap(assembly.GetManifestResourceStream((string)script), true);
                    break;
                }
            }
            return image;
        }

        /// <summary>
        /// Picks the loader by iLangID; ids other than 1 to 5 leave the result null, and any
        /// exception from a loader is discarded so the caller sees null.
        /// </summary>
        public Image GetImage(string sFileName, int iLangID)
        {
            Image image = null;
            try
            {
                switch (iLangID)
                {
                    case 1:
                        {
                            image = this.GetImage1(sFileName);
                            break;
                        }
                    case 2:
                        {
                            image = this.GetImage2(sFileName);
                            break;
                        }
                    case 3:
                        {
                            image = this.GetImage3(sFileName);
                            break;
                        }
                    case 4:
                        {
                            image = this.GetImage4(sFileName);
                            break;
                        }
                    case 5:
                        {
                            image = this.GetImage5(sFileName);
                            break;
                        }
                }
            }
            catch (Exception)
            {
            }
            return image;
        }

        /// <summary>
        /// Builds the lookup name by prefixing "Lang1.", so "Flag.jpg" looks up "Lang1.Flag.jpg"
        /// with the case as given.
        /// </summary>
        public Image GetImage1(string sFileName)
        {
            Image image = null;
            try
            {
                Stream stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("Lang1." + sFileName);
                if (!Information.IsNothing(stream))
                {
                    image = new Bitmap(stream, true);
                }
            }
            catch (Exception)
            {
            }
            return image;
        }

        private Image GetImage2(string sFileName)
        {
            // Hands the name to the Lang class in namespace Lang2, creating a new instance on each
            // call.
            return new Lang2.Lang().GetImage(sFileName);
        }

        private Image GetImage3(string sFileName)
        {
            return new Lang3.Lang().GetImage(sFileName);
        }

        private Image GetImage4(string sFileName)
        {
            return null;
        }

        private Image GetImage5(string sFileName)
        {
            return null;
        }

        private void Initialize()
        {
            // Resetting the count first keeps it equal to the new list's size if Initialize runs
            // again.
            this.m_iScriptCount = 0;
            string[] manifestResourceNames = Assembly.GetExecutingAssembly().GetManifestResourceNames();
            // Copies the names into a new array of the same length, so the loop walks the same
            // names.
            manifestResourceNames = (string[])Utils.CopyArray(manifestResourceNames, new string[checked(manifestResourceNames.GetUpperBound(0) + 1)]);
            m_sScripts = new ArrayList();
            foreach (string resourceName in manifestResourceNames)
            {
                // InStrRev searching from the end returns the 1-based position of the last ".jpg"
                // with case ignored, or 0 if there is none. So "Lang1.Logo.JPG" is kept, and so is
                // a name with ".jpg" in its middle.
                if (Strings.InStrRev(resourceName, ".jpg", -1, CompareMethod.Text) > 0)
                {
                    m_sScripts.Add(resourceName);
                    // checked makes an overflowing count throw instead of wrapping.
                    this.m_iScriptCount = checked(this.m_iScriptCount + 1);
                }
            }
        }
    }
}
