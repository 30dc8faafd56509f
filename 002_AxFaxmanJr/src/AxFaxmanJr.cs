/*
 * Hosts the fax-modem ActiveX control inside a Windows Forms control by deriving from AxHost,
 * which creates the control from the CLSID in the class attribute. Once AxHost calls
 * AttachInterfaces, the ocx field holds the control's interface, and every property and method
 * forwards to it, throwing InvalidActiveXStateException while that field is still null. CreateSink
 * connects an AxFaxmanJrEventMulticaster to the control's event connection point. The multicaster
 * calls the internal RaiseOn methods, which invoke the delegate fields that the public events add
 * handlers to and remove them from. DetachSink breaks that connection when AxHost tears the
 * control down.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;
    using System;
    using System.ComponentModel;
    using System.Drawing.Design;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;
    using System.Windows.Forms;

    /// <summary>
    /// The CLSID here and the string passed to the base constructor must name the same control.
    /// DefaultEvent makes the designer wire StatusEvent when the control is double-clicked, and
    /// DesignTimeVisible keeps the control visible on the design surface and toolbox.
    /// </summary>
    [AxHost.ClsidAttribute("{07728b50-6223-11d2-ba57-00002149093d}"), DefaultEvent("StatusEvent"), DesignTimeVisible(true)]
    public partial class AxFaxmanJr : AxHost
    {
        /// <summary>
        /// Interface to the running control, set only in AttachInterfaces. It is null before the
        /// control is created or if the cast there failed, and that null is the condition every
        /// member tests first.
        /// </summary>
        private FaxmanJr.IFaxManJr ocx;
        /// <summary>
        /// Sink object given to the control's connection point in CreateSink. It holds a reference
        /// back to this host, so the control's callbacks reach the RaiseOn methods below.
        /// </summary>
        private AxFaxmanJrEventMulticaster eventMulticaster;
        /// <summary>
        /// Connection made in CreateSink and released in DetachSink; it stays null if connecting
        /// threw.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// Backing delegates for the public events, one for each control notification. Each is null
        /// until a handler is added and is invoked only through its RaiseOn method. This one
        /// carries an extra Event suffix because the public event is named StatusEvent, and that
        /// name in turn avoids a clash with the Status property.
        /// </summary>
        private _FaxManJrEvents_StatusEventHandler StatusEventEvent;
        private _FaxManJrEvents_MessageEventHandler MessageEvent;
        private _FaxManJrEvents_NegotiatedParmsEventHandler NegotiatedParmsEvent;
        private _FaxManJrEvents_PagesEventHandler PagesEvent;
        private _FaxManJrEvents_StartTimeEventHandler StartTimeEvent;
        private _FaxManJrEvents_EndTimeEventHandler EndTimeEvent;
        private _FaxManJrEvents_CompletionStatusEventHandler CompletionStatusEvent;
        private _FaxManJrEvents_RingEventHandler RingEvent;
        private _FaxManJrEvents_ReceiveFileNameEventHandler ReceiveFileNameEvent;

        /// <summary>
        /// The string given to AxHost is the same CLSID as the class attribute, written without
        /// braces. AxHost uses it to create the control, so the two must always change together.
        /// </summary>
        public AxFaxmanJr() : base("07728b50-6223-11d2-ba57-00002149093d")
        {
        }

        /// <summary>
        /// Every forwarding property has designer serialization hidden, so values typed into the
        /// property grid are not written into the form's code; set them in code once the control
        /// exists. The DispId must equal the control's dispatch id for the member, or the call
        /// reaches a different member or fails.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(1)]
        public virtual string FaxNumber
        {
            get
            {
                // The same null check opens every accessor and method. Until AttachInterfaces has
                // stored the interface, a call fails with InvalidActiveXStateException naming the
                // member and saying whether it was a get, a set or a method call, rather than with
                // a NullReferenceException.
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Values pass through unchanged. The wrapper neither validates nor caches them, so
                // each read asks the control again and returns whatever it now holds.
                return this.ocx.FaxNumber;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxNumber = value;
            }
        }
        
        /// <summary>
        /// Like FaxNumber, this and the string properties after it go straight to the interop call
        /// with the same null check; a null or empty string is handed on exactly as given.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)]
        public virtual string FaxName
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxName;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxName = value;
            }
        }
        
        [DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FaxSubject
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxSubject", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxSubject;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxSubject", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxSubject = value;
            }
        }
        
        /// <summary>
        /// The User* properties and the Fax* properties are separate members on the control, and
        /// this wrapper never copies values between them, so each must be set on its own.
        /// </summary>
        [DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string UserName
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserName;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserName = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(5)]
        public virtual string FaxBanner
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxBanner", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxBanner;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxBanner", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxBanner = value;
            }
        }
        
        [DispId(6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FaxCoverPage
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxCoverPage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxCoverPage;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxCoverPage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxCoverPage = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(7)]
        public virtual string FaxComments
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxComments", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxComments;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxComments", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxComments = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(8)]
        public virtual string UserCompany
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserCompany", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserCompany;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserCompany", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserCompany = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(9)]
        public virtual string FaxCompany
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxCompany", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxCompany;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxCompany", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxCompany = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(10)]
        public virtual string UserFaxNumber
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserFaxNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserFaxNumber;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserFaxNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserFaxNumber = value;
            }
        }
        
        [DispId(11), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string UserVoiceNumber
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserVoiceNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserVoiceNumber;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UserVoiceNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserVoiceNumber = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(12)]
        public virtual string FaxUserData
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxUserData", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxUserData;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxUserData", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxUserData = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(13)]
        public virtual string LocalID
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("LocalID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LocalID;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("LocalID", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LocalID = value;
            }
        }
        
        /// <summary>
        /// A single string handed to the control as is; nothing here splits, checks or resolves the
        /// file names in it.
        /// </summary>
        [DispId(14), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FaxFiles
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxFiles", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxFiles;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxFiles", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxFiles = value;
            }
        }

        /// <summary>
        /// Typed as a 16-bit short to match the control. A value outside short range cannot be
        /// passed, and any further range check is left to the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(15)]
        public virtual short Port
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Port", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Port;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Port", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Port = value;
            }
        }

        /// <summary>
        /// Typed by the interop enum FAX_DEV_CLASS, so callers pass one of that enum's values
        /// rather than a raw number; the value crosses to the control unchanged.
        /// </summary>
        [DispId(0x11), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual FaxmanJr.FAX_DEV_CLASS Class
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Class", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Class;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Class", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Class = value;
            }
        }

        [DispId(0x12), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DeviceReset
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DeviceReset", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DeviceReset;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DeviceReset", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DeviceReset = value;
            }
        }

        [DispId(0x13), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DeviceInit
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DeviceInit", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DeviceInit;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DeviceInit", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DeviceInit = value;
            }
        }

        /// <summary>
        /// 0x15 is decimal 21. DispIds in this class appear in both hex and decimal form, and only
        /// the numeric value has to match the control.
        /// </summary>
        [DispId(0x15), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual FaxmanJr.Resolution FaxResolution
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxResolution", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FaxResolution;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FaxResolution", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FaxResolution = value;
            }
        }

        /// <summary>
        /// The directory path goes to the control unchanged. The wrapper neither checks that the
        /// directory exists nor creates it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(29)]
        public virtual string ReceiveDir
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReceiveDir", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReceiveDir;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReceiveDir", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReceiveDir = value;
            }
        }

        /// <summary>
        /// Read-only because only a getter exists. Code cannot assign it, and each read returns the
        /// control's current value as a _DEVICE_STAT.
        /// </summary>
        [DispId(0x24), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual FaxmanJr._DEVICE_STAT Status
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Status", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Status;
            }
        }

        /// <summary>
        /// Write-only and hidden from the property grid by Browsable(false). The int is handed to
        /// the control as is, and this wrapper offers no way to read it back.
        /// </summary>
        [Browsable(false), DispId(0x25), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int CommHandle
        {
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CommHandle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CommHandle = value;
            }
        }

        /// <summary>
        /// Read-only and not browsable. It returns the control's FaxStatusObj, the same type that
        /// most of the event objects carry.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x27)]
        public virtual FaxmanJr.FaxStatusObj StatusObject
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("StatusObject", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StatusObject;
            }
        }

        /// <summary>
        /// Custom accessors marked MethodImplOptions.Synchronized lock on this instance, so
        /// handlers added or removed from several threads at once are not lost. Raising an event
        /// does not take that lock.
        /// </summary>
        public event _FaxManJrEvents_StatusEventHandler StatusEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.StatusEventEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.StatusEventEvent -= value;
            }
        }

        public event _FaxManJrEvents_MessageEventHandler Message
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.MessageEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.MessageEvent -= value;
            }
        }

        public event _FaxManJrEvents_NegotiatedParmsEventHandler NegotiatedParms
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.NegotiatedParmsEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.NegotiatedParmsEvent -= value;
            }
        }

        public event _FaxManJrEvents_PagesEventHandler Pages
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.PagesEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.PagesEvent -= value;
            }
        }

        public event _FaxManJrEvents_StartTimeEventHandler StartTime
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.StartTimeEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.StartTimeEvent -= value;
            }
        }

        public event _FaxManJrEvents_EndTimeEventHandler EndTime
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.EndTimeEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.EndTimeEvent -= value;
            }
        }

        public event _FaxManJrEvents_CompletionStatusEventHandler CompletionStatus
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.CompletionStatusEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.CompletionStatusEvent -= value;
            }
        }

        /// <summary>
        /// Unlike the other events, Ring handlers can answer the control by setting pnAction on the
        /// event object; the multicaster passes that value back once all handlers have run.
        /// </summary>
        public event _FaxManJrEvents_RingEventHandler Ring
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.RingEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.RingEvent -= value;
            }
        }

        public event _FaxManJrEvents_ReceiveFileNameEventHandler ReceiveFileName
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.ReceiveFileNameEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.ReceiveFileNameEvent -= value;
            }
        }

        /// <summary>
        /// Takes no arguments and adds nothing of its own. Errors the control reports during the
        /// call reach the caller directly, as interop exceptions.
        /// </summary>
        public virtual void SendFax()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendFax", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SendFax();
        }

        /// <summary>
        /// Same pattern as SendFax. Whether a fax is in progress is not checked here and is left to
        /// the control.
        /// </summary>
        public virtual void CancelFax()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CancelFax", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CancelFax();
        }

        /// <summary>
        /// The ring count is a 16-bit short, passed through without any range check.
        /// </summary>
        public virtual void Receive(short nRingCnt)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Receive", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Receive(nRingCnt);
        }

        /// <summary>
        /// The output file comes first and the input files second, in the control's parameter
        /// order. Both parameters are strings, so swapping them still compiles.
        /// </summary>
        public virtual void ImportFiles(string pszOutFile, string pszInFiles)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ImportFiles", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ImportFiles(pszOutFile, pszInFiles);
        }

        /// <summary>
        /// Takes no arguments. Any notifications the control raises afterwards arrive through the
        /// sink and the RaiseOn methods, not as a return value.
        /// </summary>
        public virtual void Listen()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Listen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Listen();
        }

        /// <summary>
        /// The wait time is passed through unchanged as an int. Any waiting happens inside the
        /// control's call, and this method returns when that call returns.
        /// </summary>
        public virtual void WaitForEvent(int lWaitTime)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("WaitForEvent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.WaitForEvent(lWaitTime);
        }

        /// <summary>
        /// AxHost calls this after AttachInterfaces, so ocx is already set when the cookie is made.
        /// Creating the cookie connects the multicaster to the control's _FaxManJrEvents connection
        /// point. If that throws, the exception is dropped: properties and methods still work, but
        /// none of the events is ever raised.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxFaxmanJrEventMulticaster(this);
                // The typeof argument names the source interface to connect to. It must be the
                // interface the multicaster implements, or the control has nothing it can call
                // back.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(FaxmanJr._FaxManJrEvents));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Releases the connection so the control stops calling the multicaster. Any exception,
        /// including one from a cookie that was never made, is dropped so that teardown goes on.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Stores the control's interface once AxHost has created it. If the object does not
        /// support IFaxManJr, the cast throws, the exception is dropped and ocx stays null, so
        /// every later member call throws InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = (FaxmanJr.IFaxManJr) this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called only by the multicaster, which passes this host as the sender. The null test
        /// skips the call when no handler is attached. Handlers run on the thread that delivered
        /// the control's callback, and an exception from a handler goes back through the
        /// multicaster to the control.
        /// </summary>
        internal void RaiseOnStatusEvent(object sender, _FaxManJrEvents_StatusEvent e)
        {
            if (this.StatusEventEvent != null)
            {
                this.StatusEventEvent(sender, e);
            }
        }

        internal void RaiseOnMessage(object sender, _FaxManJrEvents_MessageEvent e)
        {
            if (this.MessageEvent != null)
            {
                this.MessageEvent(sender, e);
            }
        }

        internal void RaiseOnNegotiatedParms(object sender, _FaxManJrEvents_NegotiatedParmsEvent e)
        {
            if (this.NegotiatedParmsEvent != null)
            {
                this.NegotiatedParmsEvent(sender, e);
            }
        }

        internal void RaiseOnPages(object sender, _FaxManJrEvents_PagesEvent e)
        {
            if (this.PagesEvent != null)
            {
                this.PagesEvent(sender, e);
            }
        }

        internal void RaiseOnStartTime(object sender, _FaxManJrEvents_StartTimeEvent e)
        {
            if (this.StartTimeEvent != null)
            {
                this.StartTimeEvent(sender, e);
            }
        }

        internal void RaiseOnEndTime(object sender, _FaxManJrEvents_EndTimeEvent e)
        {
            if (this.EndTimeEvent != null)
            {
                this.EndTimeEvent(sender, e);
            }
        }

        internal void RaiseOnCompletionStatus(object sender, _FaxManJrEvents_CompletionStatusEvent e)
        {
            if (this.CompletionStatusEvent != null)
            {
                this.CompletionStatusEvent(sender, e);
            }
        }

        /// <summary>
        /// All handlers share one event object and run in subscription order, so the last handler
        /// to assign pnAction decides the value. For example, if one handler sets 1 and a later one
        /// sets 2, the control gets 2; with no handler the value stays 0.
        /// </summary>
        internal void RaiseOnRing(object sender, _FaxManJrEvents_RingEvent e)
        {
            if (this.RingEvent != null)
            {
                this.RingEvent(sender, e);
            }
        }

        /// <summary>
        /// Same pattern as the other RaiseOn methods. The FaxStatusObj reaches handlers exactly as
        /// the control supplied it.
        /// </summary>
        internal void RaiseOnReceiveFileName(object sender, _FaxManJrEvents_ReceiveFileNameEvent e)
        {
            if (this.ReceiveFileNameEvent != null)
            {
                this.ReceiveFileNameEvent(sender, e);
            }
        }
    }
}
