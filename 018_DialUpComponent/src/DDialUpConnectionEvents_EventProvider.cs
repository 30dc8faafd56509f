/*
 * Turns managed event subscriptions on a connection object into COM connection-point
 * registrations. The constructor stores the object as an IConnectionPointContainer, and the first
 * add of any event calls Init, which looks up the connection point and starts an empty sink list.
 * Every add creates a new sink that holds just that handler, advises it and records it. Every
 * remove finds the first sink holding an equal handler, unadvises it and drops it. When the last
 * sink goes, the connection point is released and both fields reset, so the next add starts again
 * from Init.
 */
namespace DialUpComponent
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    internal sealed partial class DDialUpConnectionEvents_EventProvider : DDialUpConnectionEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor and never cleared; Init reads it each time the connection
        /// point has to be looked up again.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Sinks for all six events together, in subscription order; null before the first add and
        /// again after the last remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means no sinks are advised, and add uses that to decide whether Init must run
        /// first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs under the lock held by an add accessor, and only while m_ConnectionPoint is null.
        /// </summary>
        private void Init()
        {
            IConnectionPoint ppCP;
            // This interface id selects which connection point the container hands back; sinks
            // advised on it must implement that connection point's interface.
            Guid riid = new Guid(new byte[] { 2, 0xc9, 0xcd, 0x16, 0x6d, 0x7a, 0xbb, 70, 0xac, 0xb3, 0x56, 0x56, 0x29, 0x4f, 0x71, 0x16 });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
            this.m_ConnectionPoint = ppCP;
            // Replacing the list is correct only because Init runs when no sinks remain advised;
            // sinks still listed here would be lost without Unadvise.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Each of the six events below follows the same add and remove pattern and shares the
        /// lock, the sink list and the connection point with the others.
        /// </summary>
        public event DDialUpConnectionEvents_InitialisingEventHandler Initialising
        {
            add
            {
                // Locking on this serializes every add and remove across all six events, so the
                // lazy Init and the last-sink cleanup never interleave.
                Monitor.Enter(this);
                try
                {
                    int num;
                    if (this.m_ConnectionPoint == null)
                    {
                        // Either the first subscription, or the first after the last one was
                        // removed: the connection point is looked up again.
                        this.Init();
                    }
                    // One sink per handler, even when the same handler is added twice; each sink
                    // gets its own cookie, and the component calls every sink for every event.
                    DDialUpConnectionEvents_SinkHelper pUnkSink = new DDialUpConnectionEvents_SinkHelper();
                    // Advise hands the sink to the component and returns the cookie needed later
                    // for Unadvise; if Advise throws, the sink is never listed.
                    this.m_ConnectionPoint.Advise(pUnkSink, out num);
                    pUnkSink.m_dwCookie = num;
                    // Only this field is set, so this sink forwards Initialising and ignores the
                    // other five events it receives.
                    pUnkSink.m_InitialisingDelegate = value;
                    this.m_aEventSinkHelpers.Add(pUnkSink);
                }
                finally
                {
                    // Exit in finally releases the lock even when Init, Advise or Unadvise throws.
                    Monitor.Exit(this);
                }
            }
            remove
            {
                Monitor.Enter(this);
                try
                {
                    // A remove before any add, or after all sinks are gone, finds a null list and
                    // does nothing.
                    if (this.m_aEventSinkHelpers != null)
                    {
                        // count is read before RemoveAt, so count == 1 below means the list held
                        // exactly one sink, the one being removed.
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            DDialUpConnectionEvents_SinkHelper helper = (DDialUpConnectionEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Delegate.Equals compares target and method, so a new delegate built
                            // from the same method and target matches an earlier subscription;
                            // only the first match is removed.
                            if ((helper.m_InitialisingDelegate != null) && helper.m_InitialisingDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Worked case: handlers A and B are added. Removing A sees count 2
                                // and keeps the connection point. Removing B sees count 1,
                                // unadvises it and releases the connection point.
                                if (count == 1)
                                {
                                    // Drops the wrapper's reference to the connection point; the
                                    // next add obtains a new one through Init.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                // break also keeps the loop, whose bound is the old count, from
                                // indexing past the shortened list.
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same pattern as Initialising, with the sink carrying only m_DialingDelegate.
        /// </summary>
        public event DDialUpConnectionEvents_DialingEventHandler Dialing
        {
            add
            {
                Monitor.Enter(this);
                try
                {
                    int num;
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    DDialUpConnectionEvents_SinkHelper pUnkSink = new DDialUpConnectionEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(pUnkSink, out num);
                    pUnkSink.m_dwCookie = num;
                    // From here on, this sink forwards only Dialing calls.
                    pUnkSink.m_DialingDelegate = value;
                    this.m_aEventSinkHelpers.Add(pUnkSink);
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
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            DDialUpConnectionEvents_SinkHelper helper = (DDialUpConnectionEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Sinks created for other events have a null m_DialingDelegate and
                            // fail the first test, so they are skipped.
                            if ((helper.m_DialingDelegate != null) && helper.m_DialingDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // With a Dialing handler and a Connected handler both advised,
                                // removing the Dialing one sees count 2, so the Connected sink
                                // keeps receiving events.
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same pattern, with the sink carrying only m_AuthenticatingDelegate.
        /// </summary>
        public event DDialUpConnectionEvents_AuthenticatingEventHandler Authenticating
        {
            add
            {
                Monitor.Enter(this);
                try
                {
                    int num;
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    DDialUpConnectionEvents_SinkHelper pUnkSink = new DDialUpConnectionEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(pUnkSink, out num);
                    pUnkSink.m_dwCookie = num;
                    // Set after Advise, so an Authenticating call that arrives before this
                    // assignment is not forwarded.
                    pUnkSink.m_AuthenticatingDelegate = value;
                    this.m_aEventSinkHelpers.Add(pUnkSink);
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
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            DDialUpConnectionEvents_SinkHelper helper = (DDialUpConnectionEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            if ((helper.m_AuthenticatingDelegate != null) && helper.m_AuthenticatingDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // The sink leaves the list before Unadvise, so an exception from
                                // Unadvise still leaves it unlisted, and finally releases the
                                // lock.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same pattern, with the sink carrying only m_ConnectedDelegate.
        /// </summary>
        public event DDialUpConnectionEvents_ConnectedEventHandler Connected
        {
            add
            {
                Monitor.Enter(this);
                try
                {
                    int num;
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    DDialUpConnectionEvents_SinkHelper pUnkSink = new DDialUpConnectionEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(pUnkSink, out num);
                    pUnkSink.m_dwCookie = num;
                    // Adding the same Connected handler twice creates two sinks, so the handler
                    // runs twice per Connected call until both are removed.
                    pUnkSink.m_ConnectedDelegate = value;
                    this.m_aEventSinkHelpers.Add(pUnkSink);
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
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            DDialUpConnectionEvents_SinkHelper helper = (DDialUpConnectionEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Each matching remove unadvises one sink, so a handler added twice
                            // must be removed twice before it stops running.
                            if ((helper.m_ConnectedDelegate != null) && helper.m_ConnectedDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same pattern, with the sink carrying only m_DisconnectedDelegate.
        /// </summary>
        public event DDialUpConnectionEvents_DisconnectedEventHandler Disconnected
        {
            add
            {
                Monitor.Enter(this);
                try
                {
                    int num;
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    DDialUpConnectionEvents_SinkHelper pUnkSink = new DDialUpConnectionEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(pUnkSink, out num);
                    pUnkSink.m_dwCookie = num;
                    // A null value still produces an advised sink, which forwards nothing because
                    // its delegate field stays null.
                    pUnkSink.m_DisconnectedDelegate = value;
                    this.m_aEventSinkHelpers.Add(pUnkSink);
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
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            DDialUpConnectionEvents_SinkHelper helper = (DDialUpConnectionEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // A null value never matches, because the first test skips sinks with
                            // a null field, so removing null does nothing.
                            if ((helper.m_DisconnectedDelegate != null) && helper.m_DisconnectedDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same pattern, with the sink carrying only m_ErrorDelegate, the one handler type that
        /// receives arguments.
        /// </summary>
        public event DDialUpConnectionEvents_ErrorEventHandler Error
        {
            add
            {
                Monitor.Enter(this);
                try
                {
                    int num;
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    DDialUpConnectionEvents_SinkHelper pUnkSink = new DDialUpConnectionEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(pUnkSink, out num);
                    pUnkSink.m_dwCookie = num;
                    // The sink passes the component's code and description straight to this
                    // handler.
                    pUnkSink.m_ErrorDelegate = value;
                    this.m_aEventSinkHelpers.Add(pUnkSink);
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
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            DDialUpConnectionEvents_SinkHelper helper = (DDialUpConnectionEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            if ((helper.m_ErrorDelegate != null) && helper.m_ErrorDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Since the lists are shared, this is the last sink of any event
                                // type, not just the last Error sink.
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException if the object does not implement
        /// IConnectionPointContainer; no connection point is looked up until the first add.
        /// </summary>
        public DDialUpConnectionEvents_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer) container;
        }

        /// <summary>
        /// Invokes Finalize through reflection to run the type's cleanup now, then suppresses
        /// finalization so the cleanup does not run again from the finalizer.
        /// </summary>
        public void Dispose()
        {
            typeof(DDialUpConnectionEvents_EventProvider).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
