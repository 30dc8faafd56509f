/*
 * What AxHost gave the wrapper, on a plain Control, since an ActiveX host cannot make its window here:
 * the component is the viewer registered under its class name, created as CreateObject creates any
 * registered class and shown filling this control; the designer's OcxState, BeginInit/EndInit and
 * RightToLeft flag are kept. AxCRViewer9 is the older viewer's name for the same control.
 */
using System.Windows.Forms;

namespace AxCrystalActiveXReportViewerLib11
{
	public partial class AxCrystalActiveXReportViewer
	{
		public AxHost.State OcxState { get; set; }

		public new virtual bool RightToLeft
		{
			get { return base.RightToLeft == System.Windows.Forms.RightToLeft.Yes; }
			set { base.RightToLeft = value ? System.Windows.Forms.RightToLeft.Yes : System.Windows.Forms.RightToLeft.No; }
		}

		public void BeginInit() { }

		public void EndInit() { }

		protected object GetOcx()
		{
			object viewer = Microsoft.VisualBasic.Interaction.CreateObject("CrystalActiveXReportViewerLib10.CrystalActiveXReportViewer");
			Control view = viewer as Control;
			if (view != null)
			{
				view.Dock = DockStyle.Fill;
				Controls.Add(view);
			}
			return viewer;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing) DetachSink();
			base.Dispose(disposing);
		}
	}
}

namespace AxCRVIEWER9Lib
{
	public class AxCRViewer9 : AxCrystalActiveXReportViewerLib11.AxCrystalActiveXReportViewer { }
}
