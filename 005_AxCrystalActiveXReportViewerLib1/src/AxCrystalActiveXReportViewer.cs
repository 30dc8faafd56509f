/*
 * Hosts an ActiveX report viewer inside a Windows Forms control and exposes the viewer's settings,
 * page navigation, search, zoom, printing and view handling as ordinary .NET members. The
 * constructor creates the component (GetOcx). AttachInterfaces then stores the component's interface
 * in ocx, and every property and method forwards through that field. If ocx is still null, each
 * member throws InvalidActiveXStateException instead of calling into the component. Events go the
 * other way: CreateSink connects an event multicaster to the component's event interface, the
 * multicaster calls the internal RaiseOn methods, and those raise the public events. DetachSink
 * later cuts that connection.
 */
using System;
using System.ComponentModel;
using System.Security.Permissions;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxCrystalActiveXReportViewerLib11
{
	#pragma warning disable 1591

	/// <summary>
	/// DesignTimeVisible lets the control be placed on a form's design surface. The Clsid attribute
	/// carries the same class id string that the constructor passes to AxHost, and the two must
	/// stay identical.
	/// </summary>
	[DesignTimeVisible(true)]
	[AxHost.Clsid("{a1b8a30b-8aaa-4a3e-8869-1da509e8a011}")]
	public partial class AxCrystalActiveXReportViewer : Control, ISupportInitialize
	{
		/// <summary>
		/// The component's interface, set only by AttachInterfaces. It stays null until the ActiveX
		/// instance exists, and it also stays null if the cast there fails, so every member below
		/// checks it before use.
		/// </summary>
		private CrystalActiveXReportViewerLib10.ICrystalReportViewer10 ocx;

		/// <summary>
		/// Receives the component's event calls and hands them to this control's RaiseOn methods.
		/// It is created in CreateSink.
		/// </summary>
		private AxCrystalActiveXReportViewerEventMulticaster eventMulticaster;
		/// <summary>
		/// Connection to the component's event interface, made in CreateSink and cut in DetachSink.
		/// It stays null if CreateSink failed.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// Creates the component through AttachInterfaces, then connects its events.
		/// </summary>
		public AxCrystalActiveXReportViewer()
		{ AttachInterfaces(); CreateSink(); }

		/// <summary>
		/// Typed as object, so any value is marshalled to the component unchanged and nothing is
		/// checked here. Hidden and non-browsable: it appears in neither the property grid nor
		/// designer-generated code, so it must be assigned at run time after the control has been
		/// created.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(250)]
		[Browsable(false)]
		public virtual object ReportSource
		{
			get
			{
				// Every member in this class follows this pattern. Before AttachInterfaces has set
				// ocx, the call throws InvalidActiveXStateException naming the member and whether
				// it was a get, a set or a method call, rather than failing with a null reference.
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ReportSource", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ReportSource;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ReportSource", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ReportSource = value;
			}
		}
		
		/// <summary>
		/// Unlike ReportSource, this flag is not marked non-browsable, so it can still show in the
		/// property grid. Its Hidden serialization setting means designer code never writes it, and
		/// any value the application wants must be set in code once the control exists.
		/// </summary>
		[DispId(251)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisplayGroupTree
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayGroupTree", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DisplayGroupTree;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayGroupTree", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DisplayGroupTree = value;
			}
		}
		
		/// <summary>
		/// Like the other toolbar and display flags that follow, this one only passes the bool
		/// straight to the component. No value is cached in the wrapper, so reads always come back
		/// from the component.
		/// </summary>
		[DispId(252)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisplayToolbar
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayToolbar", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DisplayToolbar;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayToolbar", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DisplayToolbar = value;
			}
		}
		
		[DispId(253)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableGroupTree
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableGroupTree", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableGroupTree;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableGroupTree", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableGroupTree = value;
			}
		}
		
		[DispId(254)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableNavigationControls
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableNavigationControls", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableNavigationControls;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableNavigationControls", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableNavigationControls = value;
			}
		}
		
		[DispId(255)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableStopButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableStopButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableStopButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableStopButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableStopButton = value;
			}
		}
		
		[DispId(256)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnablePrintButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnablePrintButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnablePrintButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnablePrintButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnablePrintButton = value;
			}
		}
		
		[DispId(257)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableZoomControl
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableZoomControl", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableZoomControl;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableZoomControl", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableZoomControl = value;
			}
		}
		
		[DispId(258)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableCloseButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableCloseButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableCloseButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableCloseButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableCloseButton = value;
			}
		}
		
		[DispId(259)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableProgressControl
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableProgressControl", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableProgressControl;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableProgressControl", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableProgressControl = value;
			}
		}
		
		[DispId(260)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableSearchControl
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableSearchControl", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableSearchControl;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableSearchControl", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableSearchControl = value;
			}
		}
		
		[DispId(261)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableRefreshButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableRefreshButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableRefreshButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableRefreshButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableRefreshButton = value;
			}
		}
		
		[DispId(262)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableDrillDown
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableDrillDown", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableDrillDown;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableDrillDown", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableDrillDown = value;
			}
		}
		
		[DispId(263)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableAnimationCtrl
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableAnimationCtrl", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableAnimationCtrl;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableAnimationCtrl", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableAnimationCtrl = value;
			}
		}
		
		[DispId(264)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableSelectExpertButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableSelectExpertButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableSelectExpertButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableSelectExpertButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableSelectExpertButton = value;
			}
		}
		
		/// <summary>
		/// The DispId values jump from 264 to 340 here and later to 500 and 600. Each one must
		/// match the component's dispatch id for the member of the same name, so change none of
		/// them.
		/// </summary>
		[DispId(340)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableToolbar
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableToolbar", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableToolbar;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableToolbar", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableToolbar = value;
			}
		}
		
		[DispId(341)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisplayBorder
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayBorder", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DisplayBorder;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayBorder", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DisplayBorder = value;
			}
		}
		
		[DispId(342)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisplayTabs
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayTabs", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DisplayTabs;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayTabs", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DisplayTabs = value;
			}
		}
		
		[DispId(343)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisplayBackgroundEdge
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayBackgroundEdge", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DisplayBackgroundEdge;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DisplayBackgroundEdge", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DisplayBackgroundEdge = value;
			}
		}
		
		/// <summary>
		/// The string goes to the component unchanged, null and empty included. Any formula
		/// checking happens inside the component.
		/// </summary>
		[DispId(344)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual string SelectionFormula
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SelectionFormula", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.SelectionFormula;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SelectionFormula", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SelectionFormula = value;
			}
		}
		
		/// <summary>
		/// Read-only: the component owns this object, and the wrapper only returns whatever the
		/// component gives.
		/// </summary>
		[DispId(345)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual CrystalActiveXReportViewerLib10.CRVTrackCursorInfo TrackCursorInfo
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("TrackCursorInfo", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.TrackCursorInfo;
			}
		}
		
		/// <summary>
		/// Read-only and 16-bit. The index reported here is what a caller would compare against
		/// ViewCount or pass to GetViewPath, which also takes a short.
		/// </summary>
		[DispId(346)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual short ActiveViewIndex
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ActiveViewIndex", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ActiveViewIndex;
			}
		}
		
		/// <summary>
		/// Read-only count of the component's open views. AddView and CloseView below change it,
		/// and only through the component.
		/// </summary>
		[DispId(347)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual short ViewCount
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewCount", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ViewCount;
			}
		}
		
		/// <summary>
		/// Read-only busy flag, read fresh from the component on every get.
		/// </summary>
		[DispId(363)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool IsBusy
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("IsBusy", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.IsBusy;
			}
		}
		
		[DispId(364)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnablePopupMenu
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnablePopupMenu", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnablePopupMenu;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnablePopupMenu", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnablePopupMenu = value;
			}
		}
		
		[DispId(365)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableExportButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableExportButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableExportButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableExportButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableExportButton = value;
			}
		}
		
		[DispId(367)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableSearchExpertButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableSearchExpertButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableSearchExpertButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableSearchExpertButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableSearchExpertButton = value;
			}
		}
		
		[DispId(370)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableHelpButton
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableHelpButton", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableHelpButton;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableHelpButton", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableHelpButton = value;
			}
		}
		
		[DispId(500)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool LaunchHTTPHyperlinksInNewBrowser
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("LaunchHTTPHyperlinksInNewBrowser", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.LaunchHTTPHyperlinksInNewBrowser;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("LaunchHTTPHyperlinksInNewBrowser", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.LaunchHTTPHyperlinksInNewBrowser = value;
			}
		}
		
		/// <summary>
		/// Hidden from both the property grid and designer code, so the value the component starts
		/// with stays in force unless code assigns this at run time.
		/// </summary>
		[DispId(600)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool EnableLogonPrompts
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableLogonPrompts", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnableLogonPrompts;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnableLogonPrompts", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnableLogonPrompts = value;
			}
		}
		
		/// <summary>
		/// Each public event below is raised only by its matching internal RaiseOn method. It fires
		/// only while CreateSink's connection to the component holds.
		/// </summary>
		public event _ICRViewerEvents_OnLaunchHyperlinkEventHandler OnLaunchHyperlink;

		public event _ICRViewerEvents_OnChangeObjectRectEventHandler OnChangeObjectRect;

		public event _ICRViewerEvents_OnContextMenuEventHandler OnContextMenu;

		public event _ICRViewerEvents_FocusChangedEventHandler FocusChanged;

		/// <summary>
		/// The only event using the plain EventHandler delegate, so its handlers receive a bare
		/// EventArgs.
		/// </summary>
		public event EventHandler HelpButtonClicked;

		public event _ICRViewerEvents_DrillOnSubreportEventHandler DrillOnSubreport;

		public event _ICRViewerEvents_DrillOnGraphEventHandler DrillOnGraph;

		public event _ICRViewerEvents_SearchExpertButtonClickedEventHandler SearchExpertButtonClicked;

		public event _ICRViewerEvents_ExportButtonClickedEventHandler ExportButtonClicked;

		public event _ICRViewerEvents_OnReportSourceErrorEventHandler OnReportSourceError;

		public event _ICRViewerEvents_ViewChangedEventHandler ViewChanged;

		public event _ICRViewerEvents_ViewChangingEventHandler ViewChanging;

		public event _ICRViewerEvents_DownloadFinishedEventHandler DownloadFinished;

		public event _ICRViewerEvents_DownloadStartedEventHandler DownloadStarted;

		public event _ICRViewerEvents_DblClickedEventHandler DblClicked;

		public event _ICRViewerEvents_ClickedEventHandler Clicked;

		public event _ICRViewerEvents_SelectionFormulaBuiltEventHandler SelectionFormulaBuilt;

		public event _ICRViewerEvents_SelectionFormulaButtonClickedEventHandler SelectionFormulaButtonClicked;

		public event _ICRViewerEvents_ShowGroupEventHandler ShowGroupEvent;

		public event _ICRViewerEvents_DrillOnDetailEventHandler DrillOnDetail;

		public event _ICRViewerEvents_DrillOnGroupEventHandler DrillOnGroup;

		public event _ICRViewerEvents_SearchButtonClickedEventHandler SearchButtonClicked;

		public event _ICRViewerEvents_ZoomLevelChangedEventHandler ZoomLevelChanged;

		public event _ICRViewerEvents_GroupTreeButtonClickedEventHandler GroupTreeButtonClicked;

		public event _ICRViewerEvents_PrintButtonClickedEventHandler PrintButtonClicked;

		public event _ICRViewerEvents_RefreshButtonClickedEventHandler RefreshButtonClicked;

		public event _ICRViewerEvents_StopButtonClickedEventHandler StopButtonClicked;

		public event _ICRViewerEvents_GoToPageNClickedEventHandler GoToPageNClicked;

		public event _ICRViewerEvents_NextPageButtonClickedEventHandler NextPageButtonClicked;

		public event _ICRViewerEvents_PrevPageButtonClickedEventHandler PrevPageButtonClicked;

		public event _ICRViewerEvents_LastPageButtonClickedEventHandler LastPageButtonClicked;

		public event _ICRViewerEvents_FirstPageButtonClickedEventHandler FirstPageButtonClicked;

		public event _ICRViewerEvents_CloseButtonClickedEventHandler CloseButtonClicked;

		/// <summary>
		/// Forwards the flag unchanged, and the component decides what refreshing with or without
		/// server data means. CtlRefresh below calls the component's parameterless Refresh instead.
		/// </summary>
		public virtual void RefreshEx(
			bool refreshServerData)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("RefreshEx", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.RefreshEx(refreshServerData);
		}

		/// <summary>
		/// Wraps the component's by-ref signature as two out parameters, so callers can use plain
		/// out arguments.
		/// </summary>
		public virtual void GetLastPageNumber(
			out System.Int32 pageN,
			out System.Boolean lastPageKnown)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("GetLastPageNumber", AxHost.ActiveXInvokeKind.MethodInvoke);
			
			// Ref arguments must be definitely assigned before the call. If the component leaves
			// them unchanged, the caller gets page 0 with lastPageKnown false.
			pageN = 0;
			lastPageKnown = false;
			ocx.GetLastPageNumber(ref pageN, ref lastPageKnown);
		}

		/// <summary>
		/// Returns the component's result as an untyped object with no conversion.
		/// </summary>
		public virtual object GetGroup()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("GetGroup", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.GetGroup();
		}

		/// <summary>
		/// The tab name comes back through the out parameter and the view name as the return value.
		/// </summary>
		public virtual System.String GetViewName(
			out System.String pTabName)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("GetViewName", AxHost.ActiveXInvokeKind.MethodInvoke);
			// Set to null first because a ref argument must be assigned. If the component does not
			// write it, the caller gets null.
			pTabName = null;
			return ocx.GetViewName(ref pTabName);
		}

		/// <summary>
		/// The formula is passed through unchanged; unlike SelectionFormula, it is a method
		/// argument rather than a stored property.
		/// </summary>
		public virtual void SearchByFormula(System.String formula)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("SearchByFormula", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.SearchByFormula(formula);
		}

		/// <summary>
		/// groupPath is untyped and goes straight to the component, so its expected shape is
		/// whatever the component accepts.
		/// </summary>
		public virtual void ShowGroup(object groupPath)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ShowGroup", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ShowGroup(groupPath);
		}

		/// <summary>
		/// Returns a 32-bit page number, while ShowNthPage below accepts only a short. A page above
		/// 32767 can be read here but not requested there.
		/// </summary>
		public virtual System.Int32 GetCurrentPageNumber()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("GetCurrentPageNumber", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.GetCurrentPageNumber();
		}

		/// <summary>
		/// The short value goes to the component as given, with no range check in the wrapper.
		/// </summary>
		public virtual void Zoom(
			short zoomLevel)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.Zoom(zoomLevel);
		}

		/// <summary>
		/// Takes a short, so page requests are limited to 32767 in this wrapper even though page
		/// numbers come back as Int32.
		/// </summary>
		public virtual void ShowNthPage(
			short pageNumber)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ShowNthPage", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ShowNthPage(pageNumber);
		}

		/// <summary>
		/// This and the next three navigation calls take no arguments and only forward to the
		/// component.
		/// </summary>
		public virtual void ShowLastPage()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ShowLastPage", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ShowLastPage();
		}

		public virtual void ShowPreviousPage()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ShowPreviousPage", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ShowPreviousPage();
		}

		public virtual void ShowNextPage()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ShowNextPage", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ShowNextPage();
		}

		public virtual void ShowFirstPage()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ShowFirstPage", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ShowFirstPage();
		}

		/// <summary>
		/// The search text is forwarded unchanged, with no check here for null or empty input.
		/// </summary>
		public virtual void SearchForText(System.String text)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("SearchForText", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.SearchForText(text);
		}

		/// <summary>
		/// Control already defines Refresh, so the component's own Refresh is reached through this
		/// differently named method.
		/// </summary>
		public virtual void CtlRefresh()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("CtlRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.Refresh();
		}

		/// <summary>
		/// Forwards directly; any printing dialog or failure comes from the component.
		/// </summary>
		public virtual void PrintReport()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("PrintReport", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.PrintReport();
		}

		/// <summary>
		/// The index here is a short, while CloseView and ActivateView take an untyped object,
		/// which is forwarded unchanged.
		/// </summary>
		public virtual object GetViewPath(
			short index)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("GetViewPath", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.GetViewPath(index);
		}

		/// <summary>
		/// Removes a view inside the component. ViewCount and ActiveViewIndex then reflect the
		/// component's new state on their next read.
		/// </summary>
		public virtual void CloseView(
			object index)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("CloseView", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.CloseView(index);
		}

		/// <summary>
		/// Like ShowGroup, this takes an untyped groupPath that goes to the component unchanged.
		/// </summary>
		public virtual void AddView(object groupPath)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("AddView", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.AddView(groupPath);
		}

		public virtual void ActivateView(
			object index)
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ActivateView", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ActivateView(index);
		}

		/// <summary>
		/// Forwards directly and returns nothing, so the caller learns of progress or errors only
		/// through events such as DownloadStarted, DownloadFinished or OnReportSourceError.
		/// </summary>
		public virtual void ViewReport()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ViewReport", AxHost.ActiveXInvokeKind.MethodInvoke);
				ocx.ViewReport();
		}

		/// <summary>
		/// The constructor calls this to connect events. It relies on ocx already being set by
		/// AttachInterfaces, because the connection is made on that object.
		/// </summary>
		protected virtual void CreateSink()
		{
			try
			{
				// The multicaster keeps a reference to this control so it can call the RaiseOn
				// methods when the component fires events.
				eventMulticaster = new AxCrystalActiveXReportViewerEventMulticaster(this);
				// Connects the multicaster to the component's event interface. Any exception here
				// is caught and discarded, which leaves the control working but raising no events,
				// with cookie null. Only a COM component has connection points; a cookie begun on
				// any other object throws again when it is finalized.
				if (Marshal.IsComObject(ocx))
					cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(CrystalActiveXReportViewerLib10._ICRViewerEvents));
			}
			catch (Exception) {}
		}

		/// <summary>
		/// Cuts the event connection made in CreateSink. If cookie is null because CreateSink
		/// failed, the resulting exception is caught and discarded, so detaching never throws.
		/// </summary>
		protected virtual void DetachSink()
		{
			try
			{
				cookie.Disconnect();
			}
			catch (Exception) {}
		}

		/// <summary>
		/// The constructor calls this to create the component. It is the only place ocx is
		/// assigned.
		/// </summary>
		protected virtual void AttachInterfaces()
		{
			try
			{
				// If the instance does not support this interface, the cast throws and the
				// exception is discarded. ocx then stays null and every member above throws
				// InvalidActiveXStateException.
				ocx = (CrystalActiveXReportViewerLib10.ICrystalReportViewer10) GetOcx();
			}
			catch (Exception) {}
		}

		/// <summary>
		/// Called by the event multicaster. The null check makes an event with no subscribers a
		/// no-op. The sender and arguments are passed on exactly as received.
		/// </summary>
		internal void RaiseOnOnLaunchHyperlink(object sender, _ICRViewerEvents_OnLaunchHyperlinkEvent e)
		{
			if (OnLaunchHyperlink != null) OnLaunchHyperlink(sender, e);
		}

		internal void RaiseOnOnChangeObjectRect(object sender, _ICRViewerEvents_OnChangeObjectRectEvent e)
		{
			if (OnChangeObjectRect != null) OnChangeObjectRect(sender, e);
		}

		internal void RaiseOnOnContextMenu(object sender, _ICRViewerEvents_OnContextMenuEvent e)
		{
			if (OnContextMenu != null) OnContextMenu(sender, e);
		}

		internal void RaiseOnFocusChanged(object sender, _ICRViewerEvents_FocusChangedEvent e)
		{
			if (FocusChanged != null) FocusChanged(sender, e);
		}

		/// <summary>
		/// Same pattern, but it forwards a plain EventArgs, matching the EventHandler delegate of
		/// HelpButtonClicked.
		/// </summary>
		internal void RaiseOnHelpButtonClicked(object sender, EventArgs e)
		{
			if (HelpButtonClicked != null) HelpButtonClicked(sender, e);
		}

		internal void RaiseOnDrillOnSubreport(object sender, _ICRViewerEvents_DrillOnSubreportEvent e)
		{
			if (DrillOnSubreport != null) DrillOnSubreport(sender, e);
		}

		internal void RaiseOnDrillOnGraph(object sender, _ICRViewerEvents_DrillOnGraphEvent e)
		{
			if (DrillOnGraph != null) DrillOnGraph(sender, e);
		}

		internal void RaiseOnSearchExpertButtonClicked(object sender, _ICRViewerEvents_SearchExpertButtonClickedEvent e)
		{
			if (SearchExpertButtonClicked != null) SearchExpertButtonClicked(sender, e);
		}

		internal void RaiseOnExportButtonClicked(object sender, _ICRViewerEvents_ExportButtonClickedEvent e)
		{
			if (ExportButtonClicked != null) ExportButtonClicked(sender, e);
		}

		internal void RaiseOnOnReportSourceError(object sender, _ICRViewerEvents_OnReportSourceErrorEvent e)
		{
			if (OnReportSourceError != null) OnReportSourceError(sender, e);
		}

		internal void RaiseOnViewChanged(object sender, _ICRViewerEvents_ViewChangedEvent e)
		{
			if (ViewChanged != null) ViewChanged(sender, e);
		}

		/// <summary>
		/// Handlers receive the same argument object the multicaster passed in, so any change they
		/// make to it is visible to whoever built it.
		/// </summary>
		internal void RaiseOnViewChanging(object sender, _ICRViewerEvents_ViewChangingEvent e)
		{
			if (ViewChanging != null) ViewChanging(sender, e);
		}

		internal void RaiseOnDownloadFinished(object sender, _ICRViewerEvents_DownloadFinishedEvent e)
		{
			if (DownloadFinished != null) DownloadFinished(sender, e);
		}

		internal void RaiseOnDownloadStarted(object sender, _ICRViewerEvents_DownloadStartedEvent e)
		{
			if (DownloadStarted != null) DownloadStarted(sender, e);
		}

		internal void RaiseOnDblClicked(object sender, _ICRViewerEvents_DblClickedEvent e)
		{
			if (DblClicked != null) DblClicked(sender, e);
		}

		internal void RaiseOnClicked(object sender, _ICRViewerEvents_ClickedEvent e)
		{
			if (Clicked != null) Clicked(sender, e);
		}

		internal void RaiseOnSelectionFormulaBuilt(object sender, _ICRViewerEvents_SelectionFormulaBuiltEvent e)
		{
			if (SelectionFormulaBuilt != null) SelectionFormulaBuilt(sender, e);
		}

		internal void RaiseOnSelectionFormulaButtonClicked(object sender, _ICRViewerEvents_SelectionFormulaButtonClickedEvent e)
		{
			if (SelectionFormulaButtonClicked != null) SelectionFormulaButtonClicked(sender, e);
		}

		/// <summary>
		/// Raises ShowGroupEvent. The event carries an Event suffix because ShowGroup is already
		/// the name of the method above.
		/// </summary>
		internal void RaiseOnShowGroupEvent(object sender, _ICRViewerEvents_ShowGroupEvent e)
		{
			if (ShowGroupEvent != null) ShowGroupEvent(sender, e);
		}

		internal void RaiseOnDrillOnDetail(object sender, _ICRViewerEvents_DrillOnDetailEvent e)
		{
			if (DrillOnDetail != null) DrillOnDetail(sender, e);
		}

		internal void RaiseOnDrillOnGroup(object sender, _ICRViewerEvents_DrillOnGroupEvent e)
		{
			if (DrillOnGroup != null) DrillOnGroup(sender, e);
		}

		internal void RaiseOnSearchButtonClicked(object sender, _ICRViewerEvents_SearchButtonClickedEvent e)
		{
			if (SearchButtonClicked != null) SearchButtonClicked(sender, e);
		}

		internal void RaiseOnZoomLevelChanged(object sender, _ICRViewerEvents_ZoomLevelChangedEvent e)
		{
			if (ZoomLevelChanged != null) ZoomLevelChanged(sender, e);
		}

		internal void RaiseOnGroupTreeButtonClicked(object sender, _ICRViewerEvents_GroupTreeButtonClickedEvent e)
		{
			if (GroupTreeButtonClicked != null) GroupTreeButtonClicked(sender, e);
		}

		internal void RaiseOnPrintButtonClicked(object sender, _ICRViewerEvents_PrintButtonClickedEvent e)
		{
			if (PrintButtonClicked != null) PrintButtonClicked(sender, e);
		}

		internal void RaiseOnRefreshButtonClicked(object sender, _ICRViewerEvents_RefreshButtonClickedEvent e)
		{
			if (RefreshButtonClicked != null) RefreshButtonClicked(sender, e);
		}

		internal void RaiseOnStopButtonClicked(object sender, _ICRViewerEvents_StopButtonClickedEvent e)
		{
			if (StopButtonClicked != null) StopButtonClicked(sender, e);
		}

		internal void RaiseOnGoToPageNClicked(object sender, _ICRViewerEvents_GoToPageNClickedEvent e)
		{
			if (GoToPageNClicked != null) GoToPageNClicked(sender, e);
		}

		internal void RaiseOnNextPageButtonClicked(object sender, _ICRViewerEvents_NextPageButtonClickedEvent e)
		{
			if (NextPageButtonClicked != null) NextPageButtonClicked(sender, e);
		}

		internal void RaiseOnPrevPageButtonClicked(object sender, _ICRViewerEvents_PrevPageButtonClickedEvent e)
		{
			if (PrevPageButtonClicked != null) PrevPageButtonClicked(sender, e);
		}

		internal void RaiseOnLastPageButtonClicked(object sender, _ICRViewerEvents_LastPageButtonClickedEvent e)
		{
			if (LastPageButtonClicked != null) LastPageButtonClicked(sender, e);
		}

		internal void RaiseOnFirstPageButtonClicked(object sender, _ICRViewerEvents_FirstPageButtonClickedEvent e)
		{
			if (FirstPageButtonClicked != null) FirstPageButtonClicked(sender, e);
		}

		/// <summary>
		/// The last relay. Every public event declared above has exactly one RaiseOn method like
		/// this, and the multicaster must call the matching one for the event to reach subscribers.
		/// </summary>
		internal void RaiseOnCloseButtonClicked(object sender, _ICRViewerEvents_CloseButtonClickedEvent e)
		{
			if (CloseButtonClicked != null) CloseButtonClicked(sender, e);
		}
	}
	#pragma warning restore 1591
}
