/*
 * Connects COM connection-point events from a tuner component to .NET delegates, and declares the
 * COM interfaces and coclass used to drive it. Subscribing to one of the three events goes through
 * _ITunerEvents_EventProvider. On the first subscription it finds the connection point on the
 * wrapped container, then for each subscription it builds an _ITunerEvents_SinkHelper holding only
 * that delegate and advises it. The source then calls the sink's methods, which pass the int
 * argument to the delegate. A lock on the provider guards the shared connection point and sink
 * list, and removing the last sink releases the connection point so the next subscription starts
 * again with Init.
 */
namespace CalmeZa {
    /// <summary>
    /// This is the object handed to IConnectionPoint.Advise. It is marked hidden and exposes no
    /// class interface, so COM reaches it only through _ITunerEvents. Each instance is built by one
    /// add_ method with exactly one of the three delegate fields set, so one COM subscription maps
    /// to one .NET handler.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _ITunerEvents_SinkHelper : CalmeZa._ITunerEvents {
        /// <summary>
        /// Handler for the source's start-print call; while it is null the call is received and
        /// ignored.
        /// </summary>
        public CalmeZa._ITunerEvents_OnStartPrintEventHandler m_OnStartPrintDelegate;
        public CalmeZa._ITunerEvents_OnEndPrintEventHandler m_OnEndPrintDelegate;
        public CalmeZa._ITunerEvents_OnQuerySettingsEventHandler m_OnQuerySettingsDelegate;
        /// <summary>
        /// Cookie returned by Advise for this sink. The remove_ methods pass it to Unadvise, so it
        /// must stay the Advise value and must not be confused with the event's own int argument.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// Called by the event source. The cookie argument is the event's payload and is forwarded
        /// unchanged; it is separate from m_dwCookie.
        /// </summary>
        public void OnStartPrint(int cookie) {
      // The null check lets a sink built for a different event receive this call without throwing.
      if (m_OnStartPrintDelegate != null) {
        m_OnStartPrintDelegate(cookie);
      }
      return;
        }
        public void OnEndPrint(int cookie) {
      if (m_OnEndPrintDelegate != null) {
        m_OnEndPrintDelegate(cookie);
      }
      return;
        }
        /// <summary>
        /// Same forwarding pattern as OnStartPrint, for the query-settings call.
        /// </summary>
        public void OnQuerySettings(int cookie) {
      if (m_OnQuerySettingsDelegate != null) {
        m_OnQuerySettingsDelegate(cookie);
      }
      return;
        }
        /// <summary>
        /// The constructor is internal, so sinks are created inside this assembly, as the add_
        /// methods do. Every field starts cleared, and the add_ method fills in the cookie and one
        /// delegate after Advise.
        /// </summary>
        internal _ITunerEvents_SinkHelper() {
      m_dwCookie = 0;
      m_OnStartPrintDelegate = null;
      m_OnEndPrintDelegate = null;
      m_OnQuerySettingsDelegate = null;
      return;
        }
    }
    internal sealed partial class _ITunerEvents_EventProvider : CalmeZa._ITunerEvents_Event, System.IDisposable {
        /// <summary>
        /// COM object cast in the constructor; Init asks it for the event connection point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Live sinks, one per successful add_ call. It is null before the first subscription and
        /// is set back to null when the last sink is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until the first add_ and again after the last remove_. The add_ methods test it to
        /// decide whether Init must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Callers hold the lock and run this only while m_ConnectionPoint is null. At those points
        /// the sink list is either unset or already emptied, so creating a new list drops no live
        /// sinks.
        /// </summary>
        private void Init() {
      System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint;
      System.Guid eventsGuid;
      // These 16 bytes form the interface ID in the byte order Guid(byte[]) expects. Changing any
      // of them makes FindConnectionPoint look up a different interface.
      var guidBytes = new System.Byte[16];
      guidBytes[0] = 200;
      guidBytes[1] = 198;
      guidBytes[2] = 156;
      guidBytes[3] = 68;
      guidBytes[4] = 134;
      guidBytes[5] = 63;
      guidBytes[6] = 213;
      guidBytes[7] = 74;
      guidBytes[8] = 190;
      guidBytes[9] = 8;
      guidBytes[10] = 17;
      guidBytes[11] = 97;
      guidBytes[12] = 20;
      guidBytes[13] = 162;
      guidBytes[14] = 61;
      guidBytes[15] = 1;
      eventsGuid = new System.Guid(guidBytes);
      // A failing HRESULT comes back as an exception before the assignment below, so
      // m_ConnectionPoint stays null and a later add_ tries Init again.
      this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid, out connectionPoint);
      this.m_ConnectionPoint = connectionPoint;
      this.m_aEventSinkHelpers = new System.Collections.ArrayList();
      return;
        }
        /// <summary>
        /// Event add accessor. Each call advises a new sink, so adding the same delegate twice
        /// creates two COM subscriptions and the handler runs twice per event.
        /// </summary>
        public void add_OnStartPrint(CalmeZa._ITunerEvents_OnStartPrintEventHandler value) {
      // Locking on the provider serializes add and remove, so the connection point and the list
      // always change together.
      lock (this) {
        if (this.m_ConnectionPoint == null) {
          this.Init();
        }
        CalmeZa._ITunerEvents_SinkHelper sinkHelper = new CalmeZa._ITunerEvents_SinkHelper();
        int cookie;
        // Advise runs before the sink is stored. If it throws, the sink never enters the list, and
        // remove_ has nothing to unadvise.
        this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
        sinkHelper.m_dwCookie = cookie;
        // An event fired between Advise and this assignment reaches the sink while its delegate is
        // still null, and the sink's null check drops it.
        sinkHelper.m_OnStartPrintDelegate = value;
        this.m_aEventSinkHelpers.Add(sinkHelper);
      }
      return;
        }
        /// <summary>
        /// Removes the first sink whose start-print delegate equals value under delegate equality,
        /// so a handler added twice needs two removes. An unknown value, or a provider with no
        /// subscriptions, changes nothing.
        /// </summary>
        public void remove_OnStartPrint(CalmeZa._ITunerEvents_OnStartPrintEventHandler value) {
      lock (this) {
        if (this.m_aEventSinkHelpers != null) {
          // count is the list size before any removal; below it decides whether the removed sink
          // was the last one.
          var count = this.m_aEventSinkHelpers.Count;
          for (var i = 0; i < count; i = i + 1) {
            CalmeZa._ITunerEvents_SinkHelper sinkHelper = (CalmeZa._ITunerEvents_SinkHelper) this.m_aEventSinkHelpers[i];
            if (sinkHelper.m_OnStartPrintDelegate != null && sinkHelper.m_OnStartPrintDelegate.Equals(value) != false) {
              // RemoveAt shifts later items down, which does not matter because the loop always
              // breaks right after a match.
              this.m_aEventSinkHelpers.RemoveAt(i);
              this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
              // Example: with sinks for two events, count is 2, so the loop stops and the
              // connection point is kept. With one sink, count is 1, the list is now empty, and
              // the code goes on to release the connection point.
              if (count > 1) {
                break;
              }
              // Releasing the runtime wrapper and nulling both fields returns the provider to its
              // starting state, so the next add_ calls Init again.
              System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
              this.m_ConnectionPoint = null;
              this.m_aEventSinkHelpers = null;
              break;
            }
          }
        }
      }
      return;
        }
        /// <summary>
        /// Same subscribe steps as add_OnStartPrint, storing the handler only in the end-print
        /// field.
        /// </summary>
        public void add_OnEndPrint(CalmeZa._ITunerEvents_OnEndPrintEventHandler value) {
      lock (this) {
        if (this.m_ConnectionPoint == null) {
          this.Init();
        }
        CalmeZa._ITunerEvents_SinkHelper sinkHelper = new CalmeZa._ITunerEvents_SinkHelper();
        int cookie;
        this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
        sinkHelper.m_dwCookie = cookie;
        sinkHelper.m_OnEndPrintDelegate = value;
        this.m_aEventSinkHelpers.Add(sinkHelper);
      }
      return;
        }
        /// <summary>
        /// Same matching and last-sink release as remove_OnStartPrint, comparing the end-print
        /// field.
        /// </summary>
        public void remove_OnEndPrint(CalmeZa._ITunerEvents_OnEndPrintEventHandler value) {
      lock (this) {
        if (this.m_aEventSinkHelpers != null) {
          var count = this.m_aEventSinkHelpers.Count;
          for (var i = 0; i < count; i = i + 1) {
            CalmeZa._ITunerEvents_SinkHelper sinkHelper = (CalmeZa._ITunerEvents_SinkHelper) this.m_aEventSinkHelpers[i];
            if (sinkHelper.m_OnEndPrintDelegate != null && sinkHelper.m_OnEndPrintDelegate.Equals(value) != false) {
              this.m_aEventSinkHelpers.RemoveAt(i);
              this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
              if (count > 1) {
                break;
              }
              System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
              this.m_ConnectionPoint = null;
              this.m_aEventSinkHelpers = null;
              break;
            }
          }
        }
      }
      return;
        }
        /// <summary>
        /// Same subscribe steps, storing the handler only in the query-settings field.
        /// </summary>
        public void add_OnQuerySettings(CalmeZa._ITunerEvents_OnQuerySettingsEventHandler value) {
      lock (this) {
        if (this.m_ConnectionPoint == null) {
          this.Init();
        }
        CalmeZa._ITunerEvents_SinkHelper sinkHelper = new CalmeZa._ITunerEvents_SinkHelper();
        int cookie;
        this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
        sinkHelper.m_dwCookie = cookie;
        sinkHelper.m_OnQuerySettingsDelegate = value;
        this.m_aEventSinkHelpers.Add(sinkHelper);
      }
      return;
        }
        /// <summary>
        /// Same matching and release rules, comparing the query-settings field.
        /// </summary>
        public void remove_OnQuerySettings(CalmeZa._ITunerEvents_OnQuerySettingsEventHandler value) {
      lock (this) {
        if (this.m_aEventSinkHelpers != null) {
          var count = this.m_aEventSinkHelpers.Count;
          for (var i = 0; i < count; i = i + 1) {
            CalmeZa._ITunerEvents_SinkHelper sinkHelper = (CalmeZa._ITunerEvents_SinkHelper) this.m_aEventSinkHelpers[i];
            if (sinkHelper.m_OnQuerySettingsDelegate != null && sinkHelper.m_OnQuerySettingsDelegate.Equals(value) != false) {
              this.m_aEventSinkHelpers.RemoveAt(i);
              this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
              if (count > 1) {
                break;
              }
              System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
              this.m_ConnectionPoint = null;
              this.m_aEventSinkHelpers = null;
              break;
            }
          }
        }
      }
      return;
        }
        /// <summary>
        /// The cast throws InvalidCastException unless container implements
        /// IConnectionPointContainer. No connection point is looked up until the first
        /// subscription.
        /// </summary>
        public _ITunerEvents_EventProvider(System.Object container) {
      this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) container;
      return;
        }
        /// <summary>
        /// Finds a nonpublic instance method named Finalize by reflection and invokes it, then
        /// suppresses finalization so the garbage collector does not run it a second time.
        /// </summary>
        public void Dispose() {
          typeof(CalmeZa._ITunerEvents_EventProvider).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
          System.GC.SuppressFinalize(this);
          return;
        }
    }
    /// <summary>
    /// IUnknown-based interface (InterfaceType 1) declaring the Fire_ methods that TunerClass also
    /// implements. Its calls are runtime-implemented and go straight to the COM object.
    /// </summary>
    [System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.Guid("4CAE1528-46F4-4A97-BBD7-F5843B143B59"), System.Runtime.InteropServices.TypeLibType((short)256), System.Runtime.InteropServices.InterfaceType((short)1)]
    public interface IProxy_ITunerEvents {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Fire_OnStartPrint(int cookie);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Fire_OnEndPrint(int cookie);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void Fire_OnQuerySettings(int cookie);
    }
    /// <summary>
    /// Dual, dispatchable interface (TypeLibType 0x1040) for the tuner operations. Late-bound
    /// callers invoke members by these DispIds, which TunerClass repeats.
    /// </summary>
    [System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.Guid("54D7F66C-3094-40F6-ABCB-694794400AAD"), System.Runtime.InteropServices.TypeLibType((short)0x1040)]
    public interface ITuner {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(2)]
        void Apply();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(3)]
        void Revoke();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(11)]
        void Reset();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(14)]
        void WaitForFinish();
        /// <summary>
        /// File and printer names are marshaled as BSTRs. PrintFile2 adds a timeout and PrintFile3
        /// also adds a flags value on top of the same two strings.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(16)]
        void PrintFile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String prnname);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(22)]
        void WaitForFinish2([System.Runtime.InteropServices.In] int initialTimeOut);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(23)]
        void PrintFile2([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String prnname, int initialTimeOut);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(25)]
        void PrintFile3([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String prnname, int initialTimeOut, uint flags);
    }
    [System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.Guid("EEBC6859-7D54-469F-82F9-563F7CC318F9"), System.Runtime.InteropServices.TypeLibType((short)2), System.Runtime.InteropServices.ClassInterface((short)0), System.Runtime.InteropServices.ComSourceInterfaces("CalmeZa._ITunerEvents\0\0")]
    public partial class TunerClass : CalmeZa.ITuner, CalmeZa.Tuner, CalmeZa._ITunerEvents_Event, CalmeZa.IProxy_ITunerEvents {
        /// <summary>
        /// Every member is extern and runtime-implemented, so a call on a TunerClass instance is
        /// forwarded to the COM object with the same DispIds as ITuner. The class's
        /// ComSourceInterfaces attribute names _ITunerEvents as its event source.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(2)]
        public extern virtual void Apply();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(3)]
        public extern virtual void Revoke();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(11)]
        public extern virtual void Reset();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(14)]
        public extern virtual void WaitForFinish();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(16)]
        public extern virtual void PrintFile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String prnname);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(22)]
        public extern virtual void WaitForFinish2([System.Runtime.InteropServices.In] int initialTimeOut);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(23)]
        public extern virtual void PrintFile2([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String prnname, int initialTimeOut);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(25)]
        public extern virtual void PrintFile3([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] System.String prnname, int initialTimeOut, uint flags);
        /// <summary>
        /// The Fire_ methods come from IProxy_ITunerEvents and are forwarded to the COM object like
        /// the other members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public extern virtual void Fire_OnStartPrint(int cookie);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public extern virtual void Fire_OnEndPrint(int cookie);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public extern virtual void Fire_OnQuerySettings(int cookie);
    }
    /// <summary>
    /// Dispatch-only event interface (InterfaceType 2) that the source calls on each advised sink.
    /// DispIds 1 to 3 identify the three events, so the sink helper's methods must keep these
    /// signatures.
    /// </summary>
    [System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.Guid("449CC6C8-3F86-4AD5-BE08-116114A23D01"), System.Runtime.InteropServices.TypeLibType((short)0x1000), System.Runtime.InteropServices.InterfaceType((short)2)]
    public interface _ITunerEvents {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(1)]
        void OnStartPrint(int cookie);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(2)]
        void OnEndPrint(int cookie);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime), System.Runtime.InteropServices.DispId(3)]
        void OnQuerySettings(int cookie);
    }
    /// <summary>
    /// The handler types are ComVisible(false), so they stay .NET-only. Each takes the int the
    /// source passes with the event.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _ITunerEvents_OnEndPrintEventHandler(int cookie);
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _ITunerEvents_OnQuerySettingsEventHandler(int cookie);
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _ITunerEvents_OnStartPrintEventHandler(int cookie);
}
