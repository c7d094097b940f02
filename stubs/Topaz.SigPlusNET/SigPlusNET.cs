// Stand-in for the signature-pad control Topaz.SigPlusNET (a device SDK). No pad is rebuilt here. The "pad" is a
// file of pen strokes named by the setting SIGPLUS_SIGNATURE_FILE (environment variable) or else the appSettings key
// "Topaz.SigPlusNET.SignatureFile": one stroke a line, its points "x,y" apart by spaces, in the pad's 240x128 LCD
// coordinates; a line starting with '#' is a comment. The guest's pen works through the strokes in order, as the
// screen polls the pad's hot spots: a stroke inside a hot spot presses it, a stroke inside the signature window is
// ink of the signature, and any other stroke touches nothing. With no file set (or one that does not exist) no pad
// is attached: the tablet reports state 0, the LCD refresh fails and nothing is captured. The LCD's text and
// graphics are not shown; the control shows the signature's ink.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Topaz
{
    public class SigPlusNET : Control
    {
        public const string Variable = "SIGPLUS_SIGNATURE_FILE";
        public const string Setting = "Topaz.SigPlusNET.SignatureFile";

        private int _imageXSize = 240;
        private int _imageYSize = 128;
        private int _penWidth = 1;
        private int _tabletState;
        private Rectangle _sigWindow;
        private readonly Dictionary<int, Rectangle> _hotSpots = new Dictionary<int, Rectangle>();
        private readonly Queue<Point[]> _pen = new Queue<Point[]>();
        private readonly List<Point[]> _ink = new List<Point[]>();

        /// <summary>The strokes file, or null when none is set or it does not exist (no pad attached).</summary>
        private static string StrokesFile()
        {
            string path = Environment.GetEnvironmentVariable(Variable);
            if (string.IsNullOrEmpty(path)) path = ConfigurationManager.AppSettings[Setting];
            return !string.IsNullOrEmpty(path) && File.Exists(path) ? path : null;
        }

        public void SetTabletComTest(int value) { }

        /// <summary>1 makes an attached pad active and hands it the strokes of the file; 0 puts it to screen save.</summary>
        public void SetTabletState(int value)
        {
            string file = StrokesFile();
            _tabletState = file == null ? 0 : value;
            if (_tabletState != 1) return;
            _pen.Clear();
            foreach (string line in File.ReadAllLines(file))
            {
                if (line.TrimStart().StartsWith("#")) continue;
                Point[] stroke = line.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries)
                    .Select(p => p.Split(','))
                    .Select(xy => new Point(int.Parse(xy[0], CultureInfo.InvariantCulture), int.Parse(xy[1], CultureInfo.InvariantCulture)))
                    .ToArray();
                if (stroke.Length > 0) _pen.Enqueue(stroke);
            }
        }

        public int GetTabletState() { return _tabletState; }

        public bool LCDRefresh(int mode, int xPos, int yPos, int xSize, int ySize) { return _tabletState == 1; }

        public void LCDClear() { }

        public void LCDSetWindow(int xPos, int yPos, int xSize, int ySize) { }

        public void LCDSendGraphic(int dest, int mode, int xPos, int yPos, Image image) { }

        public void LCDWriteString(int dest, int mode, int xPos, int yPos, Font font, string text) { }

        /// <summary>Width in pixels of the text in that font.</summary>
        public int LCDStringWidth(Font font, string text)
        {
            return TextRenderer.MeasureText(text ?? "", font).Width;
        }

        /// <summary>The window whose strokes are the signature (a 1x1 window takes none).</summary>
        public void SetSigWindow(int coords, int xPos, int yPos, int xSize, int ySize)
        {
            _sigWindow = new Rectangle(xPos, yPos, xSize, ySize);
        }

        public void SetImageXSize(int size) { _imageXSize = size; }

        public void SetImageYSize(int size) { _imageYSize = size; }

        public void SetJustifyMode(int mode) { }

        public void SetImagePenWidth(int width) { _penWidth = Math.Max(1, width); }

        public void SetJustifyX(int value) { }

        public void SetJustifyY(int value) { }

        public void SetSigCompressionMode(int mode) { }

        public void SetImageFileFormat(int format) { }

        public void SetLCDCaptureMode(int mode) { }

        public void KeyPadClearHotSpotList() { _hotSpots.Clear(); }

        public void KeyPadAddHotSpot(int keyCode, int coords, int xPos, int yPos, int xSize, int ySize)
        {
            _hotSpots[keyCode] = new Rectangle(xPos, yPos, xSize, ySize);
        }

        /// <summary>
        /// The points of the pen's next stroke when it presses this hot spot, else 0. Strokes in the signature
        /// window before it are taken as ink; a stroke on another hot spot waits for that one's query.
        /// </summary>
        public int KeyPadQueryHotSpot(int keyCode)
        {
            while (_pen.Count > 0)
            {
                Point[] stroke = _pen.Peek();
                if (_sigWindow.Width > 1 && _sigWindow.Height > 1 && _sigWindow.Contains(stroke[0]))
                {
                    _ink.Add(_pen.Dequeue());
                    Invalidate();
                    continue;
                }
                int key = _hotSpots.Where(h => h.Value.Contains(stroke[0])).Select(h => h.Key).DefaultIfEmpty(-1).First();
                if (key == keyCode)
                {
                    _pen.Dequeue();
                    return stroke.Length;
                }
                if (key >= 0) return 0;
                _pen.Dequeue();
            }
            return 0;
        }

        /// <summary>Hot-spot presses are taken when queried; the signature's ink stays (the screen counts it after this call).</summary>
        public void ClearSigWindow(int inside) { }

        /// <summary>Discards the signature's ink.</summary>
        public void ClearTablet()
        {
            _ink.Clear();
            Invalidate();
        }

        /// <summary>The points of the signature's ink.</summary>
        public int NumberOfTabletPoints() { return _ink.Sum(s => s.Length); }

        /// <summary>The signature: its ink, the signature window scaled to the image size, on white.</summary>
        public Image GetSigImage()
        {
            var bmp = new Bitmap(_imageXSize, _imageYSize);
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                DrawInk(g, _imageXSize, _imageYSize, Color.Black);
            }
            return bmp;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            DrawInk(e.Graphics, ClientSize.Width, ClientSize.Height, ForeColor);
        }

        private void DrawInk(Graphics g, int width, int height, Color color)
        {
            Rectangle window = _sigWindow.Width > 1 && _sigWindow.Height > 1 ? _sigWindow : new Rectangle(0, 0, 240, 128);
            float sx = (float)width / window.Width, sy = (float)height / window.Height;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            using (var pen = new Pen(color, _penWidth))
            {
                foreach (Point[] stroke in _ink)
                {
                    PointF[] points = stroke.Select(p => new PointF((p.X - window.X) * sx, (p.Y - window.Y) * sy)).ToArray();
                    if (points.Length == 1) g.DrawRectangle(pen, points[0].X, points[0].Y, 1, 1);
                    else g.DrawLines(pen, points);
                }
            }
        }
    }
}
