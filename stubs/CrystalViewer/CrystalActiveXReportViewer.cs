// Stand-in for the report viewer ActiveX control, which is not available here. It keeps the settings
// the wrapper passes on and shows the report source's page as the lines the engine stand-in would
// export. Loading the report formats every page, and showing a page formats it again, so the report
// raises Section.Format for the sections on each page, as the program's group bursting waits for. Searching, drilling, group views and the selection formula
// expert are renderer features this stand-in does not have.
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace CrystalActiveXReportViewerLib10
{
    public class CrystalActiveXReportViewer : Control, ICrystalReportViewer10
    {
        private object source;
        private int page;
        private short zoom = 100;

        public CrystalActiveXReportViewer() { BackColor = Color.White; }

        public object ReportSource { get { return source; } set { source = value; page = 0; Invalidate(); } }
        public bool DisplayGroupTree { get; set; } = true;
        public bool DisplayToolbar { get; set; } = true;
        public bool EnableGroupTree { get; set; } = true;
        public bool EnableNavigationControls { get; set; } = true;
        public bool EnableStopButton { get; set; } = true;
        public bool EnablePrintButton { get; set; } = true;
        public bool EnableZoomControl { get; set; } = true;
        public bool EnableCloseButton { get; set; } = true;
        public bool EnableProgressControl { get; set; } = true;
        public bool EnableSearchControl { get; set; } = true;
        public bool EnableRefreshButton { get; set; } = true;
        public bool EnableDrillDown { get; set; } = true;
        public bool EnableAnimationCtrl { get; set; } = true;
        public bool EnableSelectExpertButton { get; set; }
        public bool EnableToolbar { get; set; } = true;
        public bool DisplayBorder { get; set; } = true;
        public bool DisplayTabs { get; set; } = true;
        public bool DisplayBackgroundEdge { get; set; } = true;
        public string SelectionFormula { get; set; } = "";
        /// <summary>
        /// TrackCursorInfo is always null in this stub, while the viewer returns an object whose
        /// cursor settings can be changed.
        /// </summary>
        public CRVTrackCursorInfo TrackCursorInfo { get { return null; } }
        /// <summary>
        /// Both view counts are fixed at 1 in this stub, which has only the main view, while the
        /// viewer adds a view for each group view it opens.
        /// </summary>
        public short ActiveViewIndex { get { return 1; } }
        public short ViewCount { get { return 1; } }
        /// <summary>Pages are formatted before a call returns.</summary>
        public bool IsBusy { get { return false; } }
        public bool EnablePopupMenu { get; set; } = true;
        public bool EnableExportButton { get; set; } = true;
        public bool EnableSearchExpertButton { get; set; }
        public bool EnableHelpButton { get; set; }
        public bool LaunchHTTPHyperlinksInNewBrowser { get; set; } = true;
        public bool EnableLogonPrompts { get; set; } = true;

        private CrystalRuntime.Report Report { get { return source as CrystalRuntime.Report; } }
        private int Pages { get { return Report == null ? 0 : Report.PrintingStatus.NumberOfPages; } }

        private void Show(int n)
        {
            if (Report == null || n < 1 || n > Pages) return;
            page = n;
            Report.FormatPage(n);
            Invalidate();
        }

        /// <summary>Loading the report formats every page in order, as building its group tree does, then shows page 1.</summary>
        public void ViewReport()
        {
            for (int n = 1; n <= Pages; n++) Report.FormatPage(n);
            page = Report == null ? 0 : 1;
            Invalidate();
        }

        public void ShowFirstPage() { Show(1); }
        public void ShowNextPage() { Show(page + 1); }
        public void ShowPreviousPage() { Show(page - 1); }
        public void ShowLastPage() { Show(Pages); }
        public void ShowNthPage(short pageNumber) { Show(pageNumber); }
        public int GetCurrentPageNumber() { return page; }
        public void GetLastPageNumber(ref int pageN, ref bool lastPageKnown) { pageN = Pages; lastPageKnown = true; }
        public void Zoom(short zoomLevel) { zoom = zoomLevel; Invalidate(); }
        public void Refresh() { Show(Math.Max(page, 1)); }
        public void RefreshEx(bool refreshServerData) { Refresh(); }
        public void PrintReport() { Report?.PrintOut(true); }

        public object GetGroup() { throw new NotSupportedException("Group views are not available in the viewer stand-in."); }
        public string GetViewName(ref string pTabName) { throw new NotSupportedException("Views are not available in the viewer stand-in."); }
        public object GetViewPath(short index) { throw new NotSupportedException("Views are not available in the viewer stand-in."); }
        public void AddView(object groupPath) { throw new NotSupportedException("Views are not available in the viewer stand-in."); }
        public void CloseView(object index) { throw new NotSupportedException("Views are not available in the viewer stand-in."); }
        public void ActivateView(object index) { throw new NotSupportedException("Views are not available in the viewer stand-in."); }
        public void ShowGroup(object groupPath) { throw new NotSupportedException("Group views are not available in the viewer stand-in."); }
        public void SearchByFormula(string formula) { throw new NotSupportedException("Search is not available in the viewer stand-in."); }
        public void SearchForText(string text) { throw new NotSupportedException("Search is not available in the viewer stand-in."); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (Report == null) return;
            using (Font font = new Font(FontFamily.GenericSansSerif, 9f * zoom / 100))
            {
                string text = "Page " + Math.Max(page, 1) + " of " + Pages + "\n\n" + string.Join("\n", CrystalRuntime.Output.Lines(Report).Select(x => x.Key + ": " + x.Value));
                e.Graphics.DrawString(text, font, Brushes.Black, new RectangleF(8, 8, Width - 16, Height - 16));
            }
        }
    }
}
