// Stand-in for the ID-card scanner SDK (namespaces NetScanW and NetScanWex: SLibExClass, IdDataClass, COcrClass,
// CImageClass). A device SDK: no scanner is rebuilt here. The "scanner" is a folder named by the setting
// NETSCANW_CARD_FOLDER (environment variable) or else the appSettings key "NetScanW.CardFolder"; a user puts the
// card in it:
//   card.txt   the card's fields, one "Name=value" a line, named as the SDK's properties hand them back: NameFirst,
//              NameLast, Address, Address2, City, State (two letters, also the card's jurisdiction), Zip, Id (the
//              licence number), DateOfBirth; other lines (an expiry, say) are kept but no call reads them.
//   card.jpg   the scanned image of the card, face.jpg the holder's photo, sign.jpg the holder's signature (each
//              optional).
// With no folder set (or one that does not exist) no scanner is attached: every library reports the scanner as
// not found. With the folder but no card.txt the tray is empty and a scan reports that no paper (no
// card) was there. InitLibrary is the SDK's licence check: no key verifies here (the program's key is a
// placeholder), so every library answers that the licence is wrong and the program keeps its scanner off; a test
// begins behind that check. State ids
// are this stand-in's own numbering of the two-letter codes. The status numbers are the ones the scan screens
// test for.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;

namespace NetScanW
{
    public enum ISLibEx_RetVals
    {
        ISLibEx_OK = 1,
        ISLibEx_NOT_SUPPORTED = -1,
        ISLibEx_ERROR = -2,
        ISLibEx_CANCELED = -3,
        ISLibEx_NO_SCANNER = -4,
        ISLibEx_IO_ERROR = -5,
        ISLibEx_NO_FEED = -6,
        ISLibEx_ABORT = -7,
        ISLibEx_NOT_PAPER_IN_TRAY = -8,
        ISLibEx_PAPER_JAMMED = -9,
        ISLibEx_IO_ERROR_PORT = -10,
        ISLibEx_PORT_IN_USE = -11,
        ISLibEx_MEMORY = -12,
        ISLibEx_LIC_EXPIRED = -20,
        ISLibEx_LIC_WRONG = -21
    }

    public enum InitLibRetVals
    {
        SUCCESS = 1,
        WARN_NODEVICE = -13
    }

    public enum NoPaperSensor
    {
        SUCCESS = 1
    }

    public enum AcquireVals
    {
        SUCCESS = 1
    }

    /// <summary>The card folder that stands for the scanner, and the card last scanned from it.</summary>
    internal static class CardFolder
    {
        public const string Variable = "NETSCANW_CARD_FOLDER";
        public const string Setting = "NetScanW.CardFolder";

        /// <summary>The fields of the card last scanned; null before a scan.</summary>
        public static Dictionary<string, string> Scanned;

        /// <summary>The folder, or null when none is set or it does not exist (no scanner attached).</summary>
        public static string Path()
        {
            string path = Environment.GetEnvironmentVariable(Variable);
            if (string.IsNullOrEmpty(path)) path = ConfigurationManager.AppSettings[Setting];
            return !string.IsNullOrEmpty(path) && Directory.Exists(path) ? path : null;
        }

        public static string File(string name)
        {
            string folder = Path();
            return folder == null ? null : System.IO.Path.Combine(folder, name);
        }

        public static bool HasCard()
        {
            string card = File("card.txt");
            return card != null && System.IO.File.Exists(card);
        }

        /// <summary>A path the program writes Windows-style (".\\ID_Scan.jpg") in this system's form.</summary>
        public static string Local(string path)
        {
            return path.Replace('\\', System.IO.Path.DirectorySeparatorChar);
        }

        public static int Init()
        {
            return Path() != null ? (int)ISLibEx_RetVals.ISLibEx_OK : (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER;
        }

        /// <summary>Reads card.txt: "Name=value" lines, names in any case.</summary>
        public static Dictionary<string, string> Read()
        {
            var fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string line in System.IO.File.ReadAllLines(File("card.txt")))
            {
                int i = line.IndexOf('=');
                if (i > 0) fields[line.Substring(0, i).Trim()] = line.Substring(i + 1).Trim();
            }
            return fields;
        }

        /// <summary>Copies an image of the folder to a destination, with the SDK's image codes.</summary>
        public static int CopyImage(string name, string destination)
        {
            destination = Local(destination);
            if (Scanned == null) return -5;
            string source = File(name);
            if (source == null || !System.IO.File.Exists(source)) return -14;
            string dir = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(destination));
            if (!Directory.Exists(dir)) return -6;
            if (System.IO.File.Exists(destination)) return -12;
            System.IO.File.Copy(source, destination);
            return 1;
        }
    }

    /// <summary>The scanner itself.</summary>
    public class SLibExClass
    {
        private int _lastErrorStatus = (int)ISLibEx_RetVals.ISLibEx_OK;

        public int InitLibrary(string license) { return (int)NetScanW.ISLibEx_RetVals.ISLibEx_LIC_WRONG; }

        /// <summary>OK when the card folder is there, else not supported (no scanner).</summary>
        public int IsScannerValid { get { return CardFolder.Init() == (int)ISLibEx_RetVals.ISLibEx_OK ? (int)ISLibEx_RetVals.ISLibEx_OK : (int)ISLibEx_RetVals.ISLibEx_NOT_SUPPORTED; } }

        public int IsNeedCalibration { get { return 0; } }

        /// <summary>1 when a card is in the folder.</summary>
        public int PaperInTray { get { return CardFolder.HasCard() ? 1 : 0; } }

        public int LastErrorStatus { get { return _lastErrorStatus; } }

        public int Resolution { get; set; }
        public int ScannerColorScheme { get; set; }
        public int ScanHeight { get; set; }
        public int ScanWidth { get; set; }

        /// <summary>Calibrates on the sheet in the tray.</summary>
        public void CalibrateScanner() { _lastErrorStatus = Status(); }

        /// <summary>Reads the card in the folder and writes its image (card.jpg, when there is one) to fileName.</summary>
        public void ScanToFile(string fileName)
        {
            CardFolder.Scanned = null;
            _lastErrorStatus = Status();
            if (_lastErrorStatus != (int)ISLibEx_RetVals.ISLibEx_OK) return;
            CardFolder.Scanned = CardFolder.Read();
            string image = CardFolder.File("card.jpg");
            if (File.Exists(image)) File.Copy(image, CardFolder.Local(fileName), true);
        }

        private static int Status()
        {
            if (CardFolder.Path() == null) return (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER;
            return CardFolder.HasCard() ? (int)ISLibEx_RetVals.ISLibEx_OK : (int)ISLibEx_RetVals.ISLibEx_NOT_PAPER_IN_TRAY;
        }
    }

    /// <summary>Reads the card data of the last scan.</summary>
    public class IdDataClass
    {
        private const int NotSupported = -2;
        private const int NoImage = -132;
        private Dictionary<string, string> _card = new Dictionary<string, string>();

        public int InitLibrary(string license) { return (int)NetScanW.ISLibEx_RetVals.ISLibEx_LIC_WRONG; }

        /// <summary>The state id of the scanned card's two-letter State; -132 with no scan.</summary>
        public int AutoDetectState(string fileName)
        {
            if (CardFolder.Scanned == null) return NoImage;
            string state;
            CardFolder.Scanned.TryGetValue("State", out state);
            return State2Id(state);
        }

        /// <summary>Reads the scanned card as a card of that state.</summary>
        public int ProcState(string fileName, int state)
        {
            if (CardFolder.Scanned == null) return (int)ISLibEx_RetVals.ISLibEx_NOT_SUPPORTED;
            if (state <= 0) return NotSupported;
            _card = CardFolder.Scanned;
            return 1;
        }

        public int RefreshData() { return CardFolder.Scanned == null ? NoImage : 1; }

        /// <summary>The id of a two-letter code (A..Z twice), or -2.</summary>
        public int State2Id(string stateAbbreviation)
        {
            string s = (stateAbbreviation ?? "").Trim().ToUpperInvariant();
            if (s.Length != 2 || s[0] < 'A' || s[0] > 'Z' || s[1] < 'A' || s[1] > 'Z') return NotSupported;
            return (s[0] - 'A') * 26 + (s[1] - 'A') + 1;
        }

        /// <summary>The state of an id: its two-letter code (the stand-in knows no longer names).</summary>
        public int Id2State(int stateId, ref string stateName)
        {
            return GetStateAbbreviation(stateId, ref stateName);
        }

        public int GetStateAbbreviation(int stateId, ref string abbreviation)
        {
            abbreviation = "";
            if (stateId < 1 || stateId > 26 * 26) return NotSupported;
            abbreviation = new string(new[] { (char)('A' + (stateId - 1) / 26), (char)('A' + (stateId - 1) % 26) });
            return 1;
        }

        /// <summary>Writes the holder's photo (face.jpg) to imageFileName.</summary>
        public int GetFaceImage(string fileName, string imageFileName, int state) { return CardFolder.CopyImage("face.jpg", imageFileName); }

        /// <summary>Writes the holder's signature (sign.jpg) to imageFileName.</summary>
        public int GetSignImage(string fileName, string imageFileName, int state) { return CardFolder.CopyImage("sign.jpg", imageFileName); }

        public string NameFirst { get { return Field("NameFirst"); } }
        public string NameLast { get { return Field("NameLast"); } }
        public string Address { get { return Field("Address"); } }
        public string Address2 { get { return Field("Address2"); } }
        public string City { get { return Field("City"); } }
        public string State { get { return Field("State"); } }
        public string Zip { get { return Field("Zip"); } }
        public string Id { get { return Field("Id"); } }
        public string DateOfBirth { get { return Field("DateOfBirth"); } }

        private string Field(string name)
        {
            string value;
            return _card.TryGetValue(name, out value) ? value : "";
        }
    }

    public class COcrClass
    {
        public int InitLibrary(string license) { return (int)NetScanW.ISLibEx_RetVals.ISLibEx_LIC_WRONG; }
    }

    public class CImageClass
    {
        public int InitLibrary(string license) { return (int)NetScanW.ISLibEx_RetVals.ISLibEx_LIC_WRONG; }
    }
}

namespace NetScanWex
{
    /// <summary>The scanner's region (country) setting.</summary>
    public class IdDataClass
    {
        internal int Region { get; private set; }

        public void RegionSet(int region) { Region = region; }
    }
}
