// Stand-in for the LEAD TWAIN and raster-view controls (LTRASTERTWAINLib.LEADRasterTwainClass and
// AxLTRASTERVIEWLib.AxLEADRasterView), which are COM/ActiveX and cannot run here. It offers one source,
// "Stand-in scanner"; acquiring a page reads the picture file named by the environment variable
// PCS_SCANNER_IMAGE and hands it over as a bitmap handle, which the view's Raster.Bitmap shows.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace LTRASTERTWAINLib
{
    public delegate void _LEADRasterTwainEvents_AcquirePageEventEventHandler(int pBitmap);

    public class LEADRasterTwainClass
    {
        private const string StandInSource = "Stand-in scanner";
        private bool session;

        public event _LEADRasterTwainEvents_AcquirePageEventEventHandler AcquirePageEvent;

        public string SelectedSourceName { get; set; } = StandInSource;

        public int SourceCount => 1;

        public short InitSession(int hWnd)
        {
            session = true;
            return 0;
        }

        public short EndSession()
        {
            session = false;
            return 0;
        }

        public bool IsAvailable(int hWnd) => true;

        public string SourceName(int index)
        {
            if (index != 0) throw new ArgumentOutOfRangeException(nameof(index));
            return StandInSource;
        }

        // Scans one page: raises AcquirePageEvent with the page's bitmap handle and returns 0, or returns
        // 1 without a page when no session is open, another source is selected or no picture is there.
        public short Acquire(int lFlags)
        {
            string path = Environment.GetEnvironmentVariable("PCS_SCANNER_IMAGE");
            if (!session || SelectedSourceName != StandInSource || !File.Exists(path)) return 1;
            AcquirePageEvent?.Invoke(BitmapHandles.Add(new Bitmap(path)));
            return 0;
        }
    }

    // Bitmap handles as the LEAD controls pass them (an Integer): a number standing for a bitmap.
    internal static class BitmapHandles
    {
        private static readonly Dictionary<int, Bitmap> bitmaps = new Dictionary<int, Bitmap>();

        internal static int Add(Bitmap bmp)
        {
            bitmaps.Add(bitmaps.Count + 1, bmp);
            return bitmaps.Count;
        }

        internal static Bitmap Get(int handle) => handle == 0 ? null : bitmaps[handle];
    }
}

namespace LTRASTERLib
{
    // The raster of a view: Bitmap is the handle of the picture it holds (0 for none).
    public class LEADRaster
    {
        private readonly AxLTRASTERVIEWLib.AxLEADRasterView view;
        private int bitmap;

        internal LEADRaster(AxLTRASTERVIEWLib.AxLEADRasterView view)
        {
            this.view = view;
        }

        public int Bitmap
        {
            get => bitmap;
            set
            {
                bitmap = value;
                view.Image = LTRASTERTWAINLib.BitmapHandles.Get(value);
            }
        }
    }
}

namespace AxLTRASTERVIEWLib
{
    // A plain picture box showing the bitmap of its Raster.
    public class AxLEADRasterView : PictureBox
    {
        public AxLEADRasterView()
        {
            Raster = new LTRASTERLib.LEADRaster(this);
        }

        public LTRASTERLib.LEADRaster Raster { get; }

        // The ActiveX control's saved state; the stand-in has nothing to restore, so it is kept unread.
        public AxHost.State OcxState { get; set; }
    }
}
