// Stand-in for the ID-card scanner SDK (namespaces NetScanW and NetScanWex: SLibExClass, IdDataClass, COcrClass,
// CImageClass). A device SDK: no scanner is attached here, so every library reports the scanner as not found and
// no card is read (no data, no images). The status numbers are the ones the scan screens test for.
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

    /// <summary>The scanner itself.</summary>
    public class SLibExClass
    {
        private int _lastErrorStatus = (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER;

        public int InitLibrary(string license) { return (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER; }

        /// <summary>No scanner is attached.</summary>
        public int IsScannerValid { get { return (int)ISLibEx_RetVals.ISLibEx_NOT_SUPPORTED; } }

        public int IsNeedCalibration { get { return 0; } }

        /// <summary>1 means paper in the tray; there is no tray.</summary>
        public int PaperInTray { get { return 0; } }

        public int LastErrorStatus { get { return _lastErrorStatus; } }

        public int Resolution { get; set; }
        public int ScannerColorScheme { get; set; }
        public int ScanHeight { get; set; }
        public int ScanWidth { get; set; }

        public void CalibrateScanner() { _lastErrorStatus = (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER; }

        /// <summary>Nothing is scanned and no file is written.</summary>
        public void ScanToFile(string fileName) { _lastErrorStatus = (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER; }
    }

    /// <summary>Reads the card data out of a scanned image; with no scan there is none.</summary>
    public class IdDataClass
    {
        private const int NoCard = -1;

        public int InitLibrary(string license) { return (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER; }

        public int AutoDetectState(string fileName) { return NoCard; }

        public int ProcState(string fileName, int state) { return NoCard; }

        public int RefreshData() { return NoCard; }

        public int State2Id(string stateAbbreviation) { return NoCard; }

        public int Id2State(int stateId, ref string stateName) { stateName = ""; return NoCard; }

        public int GetStateAbbreviation(int stateId, ref string abbreviation) { abbreviation = ""; return NoCard; }

        /// <summary>No image is written.</summary>
        public int GetFaceImage(string fileName, string imageFileName, int state) { return NoCard; }

        public int GetSignImage(string fileName, string imageFileName, int state) { return NoCard; }

        public string NameFirst { get { return ""; } }
        public string NameLast { get { return ""; } }
        public string Address { get { return ""; } }
        public string Address2 { get { return ""; } }
        public string City { get { return ""; } }
        public string State { get { return ""; } }
        public string Zip { get { return ""; } }
        public string Id { get { return ""; } }
        public string DateOfBirth { get { return ""; } }
    }

    public class COcrClass
    {
        public int InitLibrary(string license) { return (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER; }
    }

    public class CImageClass
    {
        public int InitLibrary(string license) { return (int)ISLibEx_RetVals.ISLibEx_NO_SCANNER; }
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
