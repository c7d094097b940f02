// Stand-in for the signature-pad control Topaz.SigPlusNET (a device SDK). No pad is attached here: the control
// shows an empty signature box, reports the tablet as not connected (state 0, LCD refresh fails) and captures
// no signature (no points, blank image).
using System.Drawing;
using System.Windows.Forms;

namespace Topaz
{
    public class SigPlusNET : Control
    {
        private int _imageXSize = 240;
        private int _imageYSize = 128;

        public void SetTabletComTest(int value) { }

        /// <summary>Asks for a tablet state; with no pad attached the state stays 0.</summary>
        public void SetTabletState(int value) { }

        public int GetTabletState() { return 0; }

        public bool LCDRefresh(int mode, int xPos, int yPos, int xSize, int ySize) { return false; }

        public void LCDClear() { }

        public void LCDSetWindow(int xPos, int yPos, int xSize, int ySize) { }

        public void LCDSendGraphic(int dest, int mode, int xPos, int yPos, Image image) { }

        public void LCDWriteString(int dest, int mode, int xPos, int yPos, Font font, string text) { }

        /// <summary>Width in pixels of the text in that font.</summary>
        public int LCDStringWidth(Font font, string text)
        {
            return TextRenderer.MeasureText(text ?? "", font).Width;
        }

        public void SetSigWindow(int coords, int xPos, int yPos, int xSize, int ySize) { }

        public void SetImageXSize(int size) { _imageXSize = size; }

        public void SetImageYSize(int size) { _imageYSize = size; }

        public void SetJustifyMode(int mode) { }

        public void SetImagePenWidth(int width) { }

        public void SetJustifyX(int value) { }

        public void SetJustifyY(int value) { }

        public void SetSigCompressionMode(int mode) { }

        public void SetImageFileFormat(int format) { }

        public void SetLCDCaptureMode(int mode) { }

        public void KeyPadClearHotSpotList() { }

        public void KeyPadAddHotSpot(int keyCode, int coords, int xPos, int yPos, int xSize, int ySize) { }

        /// <summary>No pad, so no hot spot is ever touched.</summary>
        public int KeyPadQueryHotSpot(int keyCode) { return 0; }

        public void ClearSigWindow(int inside) { }

        public void ClearTablet() { }

        /// <summary>No pad, so no pen points.</summary>
        public int NumberOfTabletPoints() { return 0; }

        /// <summary>The signature image: blank, since nothing was signed.</summary>
        public Image GetSigImage()
        {
            var bmp = new Bitmap(_imageXSize, _imageYSize);
            using (var g = Graphics.FromImage(bmp)) g.Clear(Color.White);
            return bmp;
        }
    }
}
