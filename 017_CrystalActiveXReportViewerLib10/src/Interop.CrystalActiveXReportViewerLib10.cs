/*
 * Wraps the report viewer's COM objects for managed callers and relays its selection-status event
 * to .NET delegates. On the first subscription, the event provider finds the viewer's selection
 * connection point. It then advises one sink helper per handler, and each sink forwards the status
 * flags to its delegate when the viewer calls it. Unsubscribing unadvises the matching sink by its
 * stored cookie. Removing the last sink releases the connection point, so the next subscription
 * looks it up again. The remaining classes bind to COM coclasses whose calls the runtime routes to
 * the viewer, and the enums carry its numeric codes.
 */
namespace CrystalActiveXReportViewerLib10
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using System.Threading;

	// Summary:
	//     Helper class that implements _ICRViewerSelectionEvents DIID sink interface.
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _ICRViewerSelectionEvents_SinkHelper : _ICRViewerSelectionEvents
	{
		/// <summary>
		/// Set by the provider only after Advise succeeds; while it is null, incoming notifications
		/// are ignored.
		/// </summary>
		public _ICRViewerSelectionEvents_SelectionStatusUpdateEventHandler m_SelectionStatusUpdateDelegate;
		/// <summary>
		/// Cookie returned by Advise, kept so that removal can Unadvise exactly this sink.
		/// </summary>
		public int m_dwCookie;

		public void SelectionStatusUpdate(uint statusFlags)
		{
			// Copying to a local means the null check and the call use the same delegate even if
			// the field changes between them.
			_ICRViewerSelectionEvents_SelectionStatusUpdateEventHandler selectionStatusUpdateDelegate = m_SelectionStatusUpdateDelegate;
			if (selectionStatusUpdateDelegate != null)
			{
				selectionStatusUpdateDelegate(statusFlags);
			}
		}

		internal _ICRViewerSelectionEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_SelectionStatusUpdateDelegate = null;
		}
	}

	// Summary:
	//     Implements _ICRViewerSelectionEvents connection point
	internal sealed partial class _ICRViewerSelectionEvents_EventProvider : _ICRViewerSelectionEvents_Event, IDisposable
	{
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Holds one sink per subscribed handler, in subscription order; it is null after the last
		/// removal until Init runs again.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Called lazily on first subscription, under the lock; riid identifies the selection-event
		/// interface whose connection point is requested from the container.
		/// </summary>
		private void Init()
		{
			UCOMIConnectionPoint connectionPoint;
			Guid riid = new Guid(new byte[] { 108, 164, 248, 198, 179, 177, 160, 0x42, 0x9c, 0x6a, 0x8f, 0x65, 220, 0x11, 0x2e, 0x30 });
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		public event _ICRViewerSelectionEvents_SelectionStatusUpdateEventHandler SelectionStatusUpdate { add
		{
			// Locking on the provider itself serializes add and remove, so both see the same
			// connection point and sink list.
			Monitor.Enter(this);
			try
			{
				int num;
				if (m_ConnectionPoint == null)
				{
					this.Init();
				}
				_ICRViewerSelectionEvents_SinkHelper item = new _ICRViewerSelectionEvents_SinkHelper();
				// The handler is stored and the sink listed only after Advise returns, so a
				// failing Advise leaves the list unchanged.
				m_ConnectionPoint.Advise(item, out num);
				item.m_dwCookie = num;
				item.m_SelectionStatusUpdateDelegate = value;
				m_aEventSinkHelpers.Add(item);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		remove
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				// count is read before any removal, so count <= 1 below means the sink being
				// removed was the only one left.
				int count = m_aEventSinkHelpers.Count;
				int index = 0;
				if (0 < count)
				{
					do
					{
						_ICRViewerSelectionEvents_SinkHelper helper = (_ICRViewerSelectionEvents_SinkHelper)m_aEventSinkHelpers[index];
						// Only the first sink whose delegate equals value is removed; a handler
						// added twice needs two removals.
						if ((helper.m_SelectionStatusUpdateDelegate != null) && helper.m_SelectionStatusUpdateDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							if (count <= 1)
							{
								// Once the last sink is gone, the connection point is released and
								// cleared, so a later add runs Init again.
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
						index++;
					}
					while (index < count);
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		} }

		public _ICRViewerSelectionEvents_EventProvider(object connectionPointContainer)
		{
			// The cast throws InvalidCastException if the object passed in is not a connection
			// point container.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)connectionPointContainer;
		}

		public void Dispose()
		{
			GC.SuppressFinalize(this);
		}
	}

	/// <summary>
	/// The runtime routes each extern InternalCall method on this ComImport class to the COM object
	/// it creates.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("BDE5141C-F8AA-4EBF-85DC-9776B4390124")]
	[ClassInterface(ClassInterfaceType.None)]
	public class CRCrystalReportViewerViewInfoClass : ICrystalReportViewerViewInfo, CRCrystalReportViewerViewInfo
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		extern public virtual string GetReportName();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		extern public virtual string GetSubreportName();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Struct)]
		extern public virtual object GetGroupPath();
	}

	/// <summary>
	/// These values are passed to and from the viewer as plain integers, so they must stay as
	/// listed.
	/// </summary>
	public enum CRDrillType
	{
		crDrillOnGroup = 0,
		crDrillOnGroupTree = 1,
		crDrillOnGraph = 2,
		crDrillOnMap = 3,
		crDrillOnSubreport = 4,
	}

	/// <summary>
	/// Codes 0 to 9 cover known value kinds, while 255 stands apart for an unknown type.
	/// </summary>
	public enum CRFieldType
	{
		crInt8 = 0,
		crInt16 = 1,
		crInt32 = 2,
		crNumber = 3,
		crCurrency = 4,
		crBoolean = 5,
		crDate = 6,
		crTime = 7,
		crDateTime = 8,
		crString = 9,
		crUnknownFieldType = 255,
	}

	public enum CRLoadingType
	{
		crLoadingNothing = 0,
		crLoadingPages = 1,
		crLoadingTotaller = 2,
		crLoadingQueryInfo = 3,
	}

	/// <summary>
	/// Values are grouped in ranges: 0 to 9 for field definitions, 100 to 117 for report objects
	/// and 200 to 206 for sections.
	/// </summary>
	public enum CRObjectType
	{
		crUnknownFieldDefType = 0,
		crDatabaseFieldType = 1,
		crOLAPDimensionFieldType = 2,
		crOLAPDataFieldType = 3,
		crOLAPCrossTabFieldType = 4,
		crFormulaFieldType = 5,
		crSummaryFieldType = 6,
		crSpecialVarFieldType = 7,
		crGroupNameFieldType = 8,
		crPromptingVarFieldType = 9,
		crText = 100,
		crOLEObject = 101,
		crSubreport = 102,
		crBitmap = 103,
		crBlob = 104,
		crLine = 105,
		crBox = 106,
		crGroupChart = 107,
		crCrosstabChart = 108,
		crDetailChart = 109,
		crCrossTab = 110,
		crGraphic = 111,
		crOOPSubreport = 112,
		crOLAPChart = 113,
		crGroupMap = 114,
		crCrosstabMap = 115,
		crDetailMap = 116,
		crOLAPMap = 117,
		crGroupHeaderSection = 200,
		crGroupFooterSection = 201,
		crDetailSection = 202,
		crReportHeaderSection = 203,
		crReportFooterSection = 204,
		crPageHeaderSection = 205,
		crPageFooterSection = 206,
	}

	/// <summary>
	/// The values are not contiguous; 4 to 9 and 14 to 98 are unused.
	/// </summary>
	public enum CRTrackCursor
	{
		crDefaultCursor = 0,
		crArrowCursor = 1,
		crCrossCursor = 2,
		crIBeamCursor = 3,
		crNoCursor = 10,
		crWaitCursor = 11,
		crAppStartingCursor = 12,
		crHelpCursor = 13,
		crMagnifyCursor = 99,
	}

	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("1F46D19F-292C-42C4-8C56-2A9D7477A5F1")]
	public class CRVEventInfoClass : ICRVEventInfo, CRVEventInfo
	{
		/// <summary>
		/// The returned VARIANT is converted to a managed object; DispId 6 fixes its dispatch
		/// identifier.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(6)]
		[return: MarshalAs(UnmanagedType.Struct)]
		extern public virtual object GetFields();
	}

	[ComImport]
	[Guid("54CCAEE4-C899-49B2-90E8-56353F8843A5")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public class CRVFieldsClass : ICRFields, CRVFields, ICollectCRFields, System.Collections.IEnumerable
	{
		/// <summary>
		/// DispId -4 marks the COM collection enumerator, and the custom marshaler turns it into an
		/// IEnumerator so that foreach works over the fields.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		extern public virtual System.Collections.IEnumerator GetEnumerator();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		extern public virtual CRVField GetItem([In] int Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual int GetCount();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		extern public virtual IEnumCRFields EnumCRFields();

		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual int GetSelectedFieldIndex();
	}

	[ComImport]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("0A97BABB-7F1E-4DA7-A5E5-BA2784A49406")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComConversionLoss]
	public class CRVSelectionItemClass : ICRVSelectionItem, CRVSelectionItem
	{
		/// <summary>
		/// Each getter reports a size through pSize and writes through the caller-supplied pointer
		/// pVal; each setter takes a size together with a reference to a uint.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual void GetSectionGroupPath(out uint pSize, [Out] IntPtr pVal);
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual void PutSectionGroupPath([In] uint size, [In] ref uint newVal);
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual void GetViewContext(out uint pSize, [Out] IntPtr pVal);
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual void PutViewContext([In] uint size, [In] ref uint newVal);
	}

	[ComImport]
	[Guid("F075FB59-00B1-4232-93A8-07B30B60F1B0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public class CRVSelectionItemsClass : ICRVSelectionItems, CRVSelectionItems
	{
		/// <summary>
		/// The item is passed to the viewer as a COM interface pointer.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		extern public virtual void AddItem([In, MarshalAs(UnmanagedType.Interface)] CRVSelectionItem pVal);
	}
}
