/*
 * The event side of the ActiveX wrapper: one argument class and one delegate per viewer event, and the
 * multicaster that implements the viewer's event interface and hands each call to the control's RaiseOn
 * method. Arguments the viewer passes by reference are copied back from the argument object, so a
 * handler's changes reach the viewer.
 */
namespace AxCrystalActiveXReportViewerLib11
{
    using System;
    using CrystalActiveXReportViewerLib10;

    /// <summary>
    /// The argument classes below each hold one public field per viewer argument, in the viewer's
    /// order and under the same letters, and each constructor copies its arguments into those
    /// fields unchanged. A handler may overwrite any field, but the viewer only sees the fields
    /// that the matching multicaster method copies back after raising the event.
    /// </summary>
    public delegate void _ICRViewerEvents_OnLaunchHyperlinkEventHandler(object sender, _ICRViewerEvents_OnLaunchHyperlinkEvent e);
    /// <summary>
    /// OnLaunchHyperlink copies both a and b back, so a handler may replace either value.
    /// </summary>
    public class _ICRViewerEvents_OnLaunchHyperlinkEvent
    {
        public string a; public bool b;
        public _ICRViewerEvents_OnLaunchHyperlinkEvent(string a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_OnChangeObjectRectEventHandler(object sender, _ICRViewerEvents_OnChangeObjectRectEvent e);
    /// <summary>
    /// OnChangeObjectRect takes all five arguments by value and copies nothing back, so a handler's
    /// edits to these fields are dropped once it returns.
    /// </summary>
    public class _ICRViewerEvents_OnChangeObjectRectEvent
    {
        public object a; public int b; public int c; public int d; public int e;
        public _ICRViewerEvents_OnChangeObjectRectEvent(object a, int b, int c, int d, int e) { this.a = a; this.b = b; this.c = c; this.d = d; this.e = e; }
    }

    public delegate void _ICRViewerEvents_OnContextMenuEventHandler(object sender, _ICRViewerEvents_OnContextMenuEvent e);
    /// <summary>
    /// Only d is copied back into the viewer; a, b and c reach the multicaster by value, so
    /// changing them has no effect outside this object.
    /// </summary>
    public class _ICRViewerEvents_OnContextMenuEvent
    {
        public object a; public int b; public int c; public bool d;
        public _ICRViewerEvents_OnContextMenuEvent(object a, int b, int c, bool d) { this.a = a; this.b = b; this.c = c; this.d = d; }
    }

    public delegate void _ICRViewerEvents_FocusChangedEventHandler(object sender, _ICRViewerEvents_FocusChangedEvent e);
    /// <summary>
    /// FocusChanged passes a by value and does not read it back after raising.
    /// </summary>
    public class _ICRViewerEvents_FocusChangedEvent
    {
        public bool a;
        public _ICRViewerEvents_FocusChangedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_DrillOnSubreportEventHandler(object sender, _ICRViewerEvents_DrillOnSubreportEvent e);
    /// <summary>
    /// DrillOnSubreport copies back a and f, its two by-reference arguments; b through e are passed
    /// by value and edits to them are lost.
    /// </summary>
    public class _ICRViewerEvents_DrillOnSubreportEvent
    {
        public object a; public string b; public string c; public int d; public int e; public bool f;
        public _ICRViewerEvents_DrillOnSubreportEvent(object a, string b, string c, int d, int e, bool f) { this.a = a; this.b = b; this.c = c; this.d = d; this.e = e; this.f = f; }
    }

    public delegate void _ICRViewerEvents_DrillOnGraphEventHandler(object sender, _ICRViewerEvents_DrillOnGraphEvent e);
    /// <summary>
    /// Of the four fields, only d goes back to the viewer.
    /// </summary>
    public class _ICRViewerEvents_DrillOnGraphEvent
    {
        public int a; public int b; public int c; public bool d;
        public _ICRViewerEvents_DrillOnGraphEvent(int a, int b, int c, bool d) { this.a = a; this.b = b; this.c = c; this.d = d; }
    }

    public delegate void _ICRViewerEvents_SearchExpertButtonClickedEventHandler(object sender, _ICRViewerEvents_SearchExpertButtonClickedEvent e);
    /// <summary>
    /// SearchExpertButtonClicked copies a back, so a handler's assignment reaches the viewer.
    /// </summary>
    public class _ICRViewerEvents_SearchExpertButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_SearchExpertButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_ExportButtonClickedEventHandler(object sender, _ICRViewerEvents_ExportButtonClickedEvent e);
    /// <summary>
    /// ExportButtonClicked copies a back after every handler has run.
    /// </summary>
    public class _ICRViewerEvents_ExportButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_ExportButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_OnReportSourceErrorEventHandler(object sender, _ICRViewerEvents_OnReportSourceErrorEvent e);
    /// <summary>
    /// OnReportSourceError copies back c only; a and b arrive by value.
    /// </summary>
    public class _ICRViewerEvents_OnReportSourceErrorEvent
    {
        public string a; public int b; public bool c;
        public _ICRViewerEvents_OnReportSourceErrorEvent(string a, int b, bool c) { this.a = a; this.b = b; this.c = c; }
    }

    public delegate void _ICRViewerEvents_ViewChangedEventHandler(object sender, _ICRViewerEvents_ViewChangedEvent e);
    /// <summary>
    /// ViewChanged passes both ints by value and reads neither back.
    /// </summary>
    public class _ICRViewerEvents_ViewChangedEvent
    {
        public int a; public int b;
        public _ICRViewerEvents_ViewChangedEvent(int a, int b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_ViewChangingEventHandler(object sender, _ICRViewerEvents_ViewChangingEvent e);
    /// <summary>
    /// ViewChanging also passes both ints by value, so a handler cannot alter what the viewer holds
    /// through this object.
    /// </summary>
    public class _ICRViewerEvents_ViewChangingEvent
    {
        public int a; public int b;
        public _ICRViewerEvents_ViewChangingEvent(int a, int b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_DownloadFinishedEventHandler(object sender, _ICRViewerEvents_DownloadFinishedEvent e);
    /// <summary>
    /// Holds the CRLoadingType the viewer passed; DownloadFinished reads nothing back.
    /// </summary>
    public class _ICRViewerEvents_DownloadFinishedEvent
    {
        public CRLoadingType a;
        public _ICRViewerEvents_DownloadFinishedEvent(CRLoadingType a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_DownloadStartedEventHandler(object sender, _ICRViewerEvents_DownloadStartedEvent e);
    /// <summary>
    /// DownloadStarted passes a by value and reads nothing back.
    /// </summary>
    public class _ICRViewerEvents_DownloadStartedEvent
    {
        public CRLoadingType a;
        public _ICRViewerEvents_DownloadStartedEvent(CRLoadingType a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_DblClickedEventHandler(object sender, _ICRViewerEvents_DblClickedEvent e);
    /// <summary>
    /// DblClicked copies back c and d; a and b are passed by value.
    /// </summary>
    public class _ICRViewerEvents_DblClickedEvent
    {
        public int a; public int b; public object c; public bool d;
        public _ICRViewerEvents_DblClickedEvent(int a, int b, object c, bool d) { this.a = a; this.b = b; this.c = c; this.d = d; }
    }

    public delegate void _ICRViewerEvents_ClickedEventHandler(object sender, _ICRViewerEvents_ClickedEvent e);
    /// <summary>
    /// Clicked has the same layout and copy-back as the double-click event: c and d go back, a and
    /// b do not.
    /// </summary>
    public class _ICRViewerEvents_ClickedEvent
    {
        public int a; public int b; public object c; public bool d;
        public _ICRViewerEvents_ClickedEvent(int a, int b, object c, bool d) { this.a = a; this.b = b; this.c = c; this.d = d; }
    }

    public delegate void _ICRViewerEvents_SelectionFormulaBuiltEventHandler(object sender, _ICRViewerEvents_SelectionFormulaBuiltEvent e);
    /// <summary>
    /// SelectionFormulaBuilt copies back b only, since a is passed by value.
    /// </summary>
    public class _ICRViewerEvents_SelectionFormulaBuiltEvent
    {
        public string a; public bool b;
        public _ICRViewerEvents_SelectionFormulaBuiltEvent(string a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_SelectionFormulaButtonClickedEventHandler(object sender, _ICRViewerEvents_SelectionFormulaButtonClickedEvent e);
    /// <summary>
    /// SelectionFormulaButtonClicked takes both arguments by reference, so both a and b are copied
    /// back.
    /// </summary>
    public class _ICRViewerEvents_SelectionFormulaButtonClickedEvent
    {
        public string a; public bool b;
        public _ICRViewerEvents_SelectionFormulaButtonClickedEvent(string a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_ShowGroupEventHandler(object sender, _ICRViewerEvents_ShowGroupEvent e);
    /// <summary>
    /// ShowGroup copies back both a and b.
    /// </summary>
    public class _ICRViewerEvents_ShowGroupEvent
    {
        public object a; public bool b;
        public _ICRViewerEvents_ShowGroupEvent(object a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_DrillOnDetailEventHandler(object sender, _ICRViewerEvents_DrillOnDetailEvent e);
    /// <summary>
    /// DrillOnDetail copies back both a and b.
    /// </summary>
    public class _ICRViewerEvents_DrillOnDetailEvent
    {
        public object a; public bool b;
        public _ICRViewerEvents_DrillOnDetailEvent(object a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_DrillOnGroupEventHandler(object sender, _ICRViewerEvents_DrillOnGroupEvent e);
    /// <summary>
    /// DrillOnGroup copies back a and c; b, the CRDrillType, is passed by value, so changing it
    /// here has no effect on the viewer.
    /// </summary>
    public class _ICRViewerEvents_DrillOnGroupEvent
    {
        public object a; public CRDrillType b; public bool c;
        public _ICRViewerEvents_DrillOnGroupEvent(object a, CRDrillType b, bool c) { this.a = a; this.b = b; this.c = c; }
    }

    public delegate void _ICRViewerEvents_SearchButtonClickedEventHandler(object sender, _ICRViewerEvents_SearchButtonClickedEvent e);
    /// <summary>
    /// SearchButtonClicked copies back b only; a arrives by value.
    /// </summary>
    public class _ICRViewerEvents_SearchButtonClickedEvent
    {
        public string a; public bool b;
        public _ICRViewerEvents_SearchButtonClickedEvent(string a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_ZoomLevelChangedEventHandler(object sender, _ICRViewerEvents_ZoomLevelChangedEvent e);
    /// <summary>
    /// ZoomLevelChanged passes the short by value and reads nothing back.
    /// </summary>
    public class _ICRViewerEvents_ZoomLevelChangedEvent
    {
        public short a;
        public _ICRViewerEvents_ZoomLevelChangedEvent(short a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_GroupTreeButtonClickedEventHandler(object sender, _ICRViewerEvents_GroupTreeButtonClickedEvent e);
    /// <summary>
    /// Unlike the other button events, GroupTreeButtonClicked takes a by value, so this field is
    /// not copied back.
    /// </summary>
    public class _ICRViewerEvents_GroupTreeButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_GroupTreeButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_PrintButtonClickedEventHandler(object sender, _ICRViewerEvents_PrintButtonClickedEvent e);
    /// <summary>
    /// PrintButtonClicked copies a back after raising.
    /// </summary>
    public class _ICRViewerEvents_PrintButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_PrintButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_RefreshButtonClickedEventHandler(object sender, _ICRViewerEvents_RefreshButtonClickedEvent e);
    /// <summary>
    /// RefreshButtonClicked copies a back after raising.
    /// </summary>
    public class _ICRViewerEvents_RefreshButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_RefreshButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_StopButtonClickedEventHandler(object sender, _ICRViewerEvents_StopButtonClickedEvent e);
    /// <summary>
    /// StopButtonClicked copies back b only; a, the CRLoadingType, is passed by value.
    /// </summary>
    public class _ICRViewerEvents_StopButtonClickedEvent
    {
        public CRLoadingType a; public bool b;
        public _ICRViewerEvents_StopButtonClickedEvent(CRLoadingType a, bool b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_GoToPageNClickedEventHandler(object sender, _ICRViewerEvents_GoToPageNClickedEvent e);
    /// <summary>
    /// The fields follow the call's order, a before b; only a is by reference and copied back,
    /// while b is passed by value.
    /// </summary>
    public class _ICRViewerEvents_GoToPageNClickedEvent
    {
        public bool a; public short b;
        public _ICRViewerEvents_GoToPageNClickedEvent(bool a, short b) { this.a = a; this.b = b; }
    }

    public delegate void _ICRViewerEvents_NextPageButtonClickedEventHandler(object sender, _ICRViewerEvents_NextPageButtonClickedEvent e);
    /// <summary>
    /// NextPageButtonClicked copies a back.
    /// </summary>
    public class _ICRViewerEvents_NextPageButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_NextPageButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_PrevPageButtonClickedEventHandler(object sender, _ICRViewerEvents_PrevPageButtonClickedEvent e);
    /// <summary>
    /// PrevPageButtonClicked copies a back.
    /// </summary>
    public class _ICRViewerEvents_PrevPageButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_PrevPageButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_LastPageButtonClickedEventHandler(object sender, _ICRViewerEvents_LastPageButtonClickedEvent e);
    /// <summary>
    /// LastPageButtonClicked copies a back.
    /// </summary>
    public class _ICRViewerEvents_LastPageButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_LastPageButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_FirstPageButtonClickedEventHandler(object sender, _ICRViewerEvents_FirstPageButtonClickedEvent e);
    /// <summary>
    /// FirstPageButtonClicked copies a back.
    /// </summary>
    public class _ICRViewerEvents_FirstPageButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_FirstPageButtonClickedEvent(bool a) { this.a = a; }
    }

    public delegate void _ICRViewerEvents_CloseButtonClickedEventHandler(object sender, _ICRViewerEvents_CloseButtonClickedEvent e);
    /// <summary>
    /// CloseButtonClicked copies a back.
    /// </summary>
    public class _ICRViewerEvents_CloseButtonClickedEvent
    {
        public bool a;
        public _ICRViewerEvents_CloseButtonClickedEvent(bool a) { this.a = a; }
    }

    /// <summary>
    /// Implements _ICRViewerEvents by wrapping each callback's arguments in the matching event
    /// object, raising it through the parent control's RaiseOn method with that control as sender,
    /// and then writing the by-reference arguments back from the object. The write-back runs only
    /// after the raise returns, so when several handlers are attached, the last value any of them
    /// left in a field is the one the viewer receives.
    /// </summary>
    public class AxCrystalActiveXReportViewerEventMulticaster : _ICRViewerEvents
    {
        /// <summary>
        /// Receives every callback and is also passed as the sender; it is set once in the
        /// constructor and never replaced, and the constructor does not check it for null before
        /// the callbacks dereference it.
        /// </summary>
        private readonly AxCrystalActiveXReportViewer parent;

        /// <summary>
        /// Each viewer control gets its own multicaster bound to it here.
        /// </summary>
        public AxCrystalActiveXReportViewerEventMulticaster(AxCrystalActiveXReportViewer parent) { this.parent = parent; }

        /// <summary>
        /// For example, if the viewer passes a = "x" and a handler assigns "y" to e.a, the viewer's
        /// a holds "y" once this method returns; with no handler attached, both values come back
        /// unchanged.
        /// </summary>
        public virtual void OnLaunchHyperlink(ref string a, ref bool b)
        {
            _ICRViewerEvents_OnLaunchHyperlinkEvent ev = new _ICRViewerEvents_OnLaunchHyperlinkEvent(a, b);
            // Handlers receive the control as sender, not this multicaster, so they can use it
            // directly.
            parent.RaiseOnOnLaunchHyperlink(parent, ev);
            // Without this copy-back, the viewer's by-reference variables would keep the values it
            // passed in, whatever the handlers set.
            a = ev.a; b = ev.b;
        }

        public virtual void OnChangeObjectRect(object a, int b, int c, int d, int e)
        {
            _ICRViewerEvents_OnChangeObjectRectEvent ev = new _ICRViewerEvents_OnChangeObjectRectEvent(a, b, c, d, e);
            // Nothing follows the raise, because every argument came in by value.
            parent.RaiseOnOnChangeObjectRect(parent, ev);
        }

        public virtual void OnContextMenu(object a, int b, int c, ref bool d)
        {
            _ICRViewerEvents_OnContextMenuEvent ev = new _ICRViewerEvents_OnContextMenuEvent(a, b, c, d);
            parent.RaiseOnOnContextMenu(parent, ev);
            // d is the only by-reference argument, so it is the only field read back.
            d = ev.d;
        }

        public virtual void FocusChanged(bool a)
        {
            _ICRViewerEvents_FocusChangedEvent ev = new _ICRViewerEvents_FocusChangedEvent(a);
            // Nothing is read back, since a was passed by value.
            parent.RaiseOnFocusChanged(parent, ev);
        }

        /// <summary>
        /// This event has no arguments, so no event object is built and EventArgs.Empty is passed
        /// instead.
        /// </summary>
        public virtual void HelpButtonClicked() { parent.RaiseOnHelpButtonClicked(parent, EventArgs.Empty); }

        public virtual void DrillOnSubreport(ref object a, string b, string c, int d, int e, ref bool f)
        {
            _ICRViewerEvents_DrillOnSubreportEvent ev = new _ICRViewerEvents_DrillOnSubreportEvent(a, b, c, d, e, f);
            parent.RaiseOnDrillOnSubreport(parent, ev);
            // Copies back a and f, the only by-reference arguments in this six-argument callback.
            a = ev.a; f = ev.f;
        }

        public virtual void DrillOnGraph(int a, int b, int c, ref bool d)
        {
            _ICRViewerEvents_DrillOnGraphEvent ev = new _ICRViewerEvents_DrillOnGraphEvent(a, b, c, d);
            parent.RaiseOnDrillOnGraph(parent, ev);
            // Only d is written back; a, b and c go one way, from the viewer to the handler.
            d = ev.d;
        }

        public virtual void SearchExpertButtonClicked(ref bool a)
        {
            _ICRViewerEvents_SearchExpertButtonClickedEvent ev = new _ICRViewerEvents_SearchExpertButtonClickedEvent(a);
            parent.RaiseOnSearchExpertButtonClicked(parent, ev);
            // Copies a back, so a handler's assignment to e.a replaces the viewer's value.
            a = ev.a;
        }

        public virtual void ExportButtonClicked(ref bool a)
        {
            _ICRViewerEvents_ExportButtonClickedEvent ev = new _ICRViewerEvents_ExportButtonClickedEvent(a);
            parent.RaiseOnExportButtonClicked(parent, ev);
            // Copies a back after the raise, in the same way as the other button callbacks.
            a = ev.a;
        }

        public virtual void OnReportSourceError(string a, int b, ref bool c)
        {
            _ICRViewerEvents_OnReportSourceErrorEvent ev = new _ICRViewerEvents_OnReportSourceErrorEvent(a, b, c);
            parent.RaiseOnOnReportSourceError(parent, ev);
            // Only c returns to the viewer; the string and the int are one-way.
            c = ev.c;
        }

        public virtual void ViewChanged(int a, int b)
        {
            _ICRViewerEvents_ViewChangedEvent ev = new _ICRViewerEvents_ViewChangedEvent(a, b);
            // ViewChanged reads nothing back after the raise.
            parent.RaiseOnViewChanged(parent, ev);
        }

        public virtual void ViewChanging(int a, int b)
        {
            _ICRViewerEvents_ViewChangingEvent ev = new _ICRViewerEvents_ViewChangingEvent(a, b);
            // ViewChanging does not read the arguments back, so a handler's edits to e.a and e.b
            // do not reach the viewer.
            parent.RaiseOnViewChanging(parent, ev);
        }

        public virtual void DownloadFinished(CRLoadingType a)
        {
            _ICRViewerEvents_DownloadFinishedEvent ev = new _ICRViewerEvents_DownloadFinishedEvent(a);
            // The CRLoadingType is passed through unchanged and nothing is copied back.
            parent.RaiseOnDownloadFinished(parent, ev);
        }

        public virtual void DownloadStarted(CRLoadingType a)
        {
            _ICRViewerEvents_DownloadStartedEvent ev = new _ICRViewerEvents_DownloadStartedEvent(a);
            // Nothing is copied back, because a was passed by value.
            parent.RaiseOnDownloadStarted(parent, ev);
        }

        public virtual void DblClicked(int a, int b, ref object c, ref bool d)
        {
            _ICRViewerEvents_DblClickedEvent ev = new _ICRViewerEvents_DblClickedEvent(a, b, c, d);
            parent.RaiseOnDblClicked(parent, ev);
            // Both by-reference arguments, c and d, are read back in the same order they appear in
            // the call.
            c = ev.c; d = ev.d;
        }

        public virtual void Clicked(int a, int b, ref object c, ref bool d)
        {
            _ICRViewerEvents_ClickedEvent ev = new _ICRViewerEvents_ClickedEvent(a, b, c, d);
            parent.RaiseOnClicked(parent, ev);
            // Same copy-back as DblClicked: c and d return to the viewer.
            c = ev.c; d = ev.d;
        }

        public virtual void SelectionFormulaBuilt(string a, ref bool b)
        {
            _ICRViewerEvents_SelectionFormulaBuiltEvent ev = new _ICRViewerEvents_SelectionFormulaBuiltEvent(a, b);
            parent.RaiseOnSelectionFormulaBuilt(parent, ev);
            // b is the only by-reference argument here, so a handler's change to e.a is dropped.
            b = ev.b;
        }

        public virtual void SelectionFormulaButtonClicked(ref string a, ref bool b)
        {
            _ICRViewerEvents_SelectionFormulaButtonClickedEvent ev = new _ICRViewerEvents_SelectionFormulaButtonClickedEvent(a, b);
            parent.RaiseOnSelectionFormulaButtonClicked(parent, ev);
            // Both arguments are by reference, so the string and the bool a handler leaves in the
            // object both go back to the viewer.
            a = ev.a; b = ev.b;
        }

        public virtual void ShowGroup(ref object a, ref bool b)
        {
            _ICRViewerEvents_ShowGroupEvent ev = new _ICRViewerEvents_ShowGroupEvent(a, b);
            // Raised through RaiseOnShowGroupEvent, whose name differs from the RaiseOn pattern
            // the other callbacks follow, so a rename of the control's methods must keep this call
            // in step.
            parent.RaiseOnShowGroupEvent(parent, ev);
            a = ev.a; b = ev.b;
        }

        public virtual void DrillOnDetail(ref object a, ref bool b)
        {
            _ICRViewerEvents_DrillOnDetailEvent ev = new _ICRViewerEvents_DrillOnDetailEvent(a, b);
            parent.RaiseOnDrillOnDetail(parent, ev);
            // Both a and b are copied back after the raise.
            a = ev.a; b = ev.b;
        }

        public virtual void DrillOnGroup(ref object a, CRDrillType b, ref bool c)
        {
            _ICRViewerEvents_DrillOnGroupEvent ev = new _ICRViewerEvents_DrillOnGroupEvent(a, b, c);
            parent.RaiseOnDrillOnGroup(parent, ev);
            // b is skipped in the copy-back because CRDrillType arrives by value.
            a = ev.a; c = ev.c;
        }

        public virtual void SearchButtonClicked(string a, ref bool b)
        {
            _ICRViewerEvents_SearchButtonClickedEvent ev = new _ICRViewerEvents_SearchButtonClickedEvent(a, b);
            parent.RaiseOnSearchButtonClicked(parent, ev);
            // Copies back b only; the search string a goes one way.
            b = ev.b;
        }

        public virtual void ZoomLevelChanged(short a)
        {
            _ICRViewerEvents_ZoomLevelChangedEvent ev = new _ICRViewerEvents_ZoomLevelChangedEvent(a);
            // ZoomLevelChanged has no copy-back step.
            parent.RaiseOnZoomLevelChanged(parent, ev);
        }

        public virtual void GroupTreeButtonClicked(bool a)
        {
            _ICRViewerEvents_GroupTreeButtonClickedEvent ev = new _ICRViewerEvents_GroupTreeButtonClickedEvent(a);
            // Nothing is copied back, unlike the other button callbacks, because a arrives by
            // value.
            parent.RaiseOnGroupTreeButtonClicked(parent, ev);
        }

        public virtual void PrintButtonClicked(ref bool a)
        {
            _ICRViewerEvents_PrintButtonClickedEvent ev = new _ICRViewerEvents_PrintButtonClickedEvent(a);
            parent.RaiseOnPrintButtonClicked(parent, ev);
            // Copies a back after every handler has run.
            a = ev.a;
        }

        public virtual void RefreshButtonClicked(ref bool a)
        {
            _ICRViewerEvents_RefreshButtonClickedEvent ev = new _ICRViewerEvents_RefreshButtonClickedEvent(a);
            parent.RaiseOnRefreshButtonClicked(parent, ev);
            // Copies a back after every handler has run.
            a = ev.a;
        }

        public virtual void StopButtonClicked(CRLoadingType a, ref bool b)
        {
            _ICRViewerEvents_StopButtonClickedEvent ev = new _ICRViewerEvents_StopButtonClickedEvent(a, b);
            parent.RaiseOnStopButtonClicked(parent, ev);
            // Copies b back; the loading type a is not written back.
            b = ev.b;
        }

        public virtual void GoToPageNClicked(ref bool a, short b)
        {
            _ICRViewerEvents_GoToPageNClickedEvent ev = new _ICRViewerEvents_GoToPageNClickedEvent(a, b);
            parent.RaiseOnGoToPageNClicked(parent, ev);
            // Only a is copied back; b, though it follows a in the call, is passed by value.
            a = ev.a;
        }

        public virtual void NextPageButtonClicked(ref bool a)
        {
            _ICRViewerEvents_NextPageButtonClickedEvent ev = new _ICRViewerEvents_NextPageButtonClickedEvent(a);
            parent.RaiseOnNextPageButtonClicked(parent, ev);
            // Copies a back, so the final value set by any handler is what the viewer sees.
            a = ev.a;
        }

        public virtual void PrevPageButtonClicked(ref bool a)
        {
            _ICRViewerEvents_PrevPageButtonClickedEvent ev = new _ICRViewerEvents_PrevPageButtonClickedEvent(a);
            parent.RaiseOnPrevPageButtonClicked(parent, ev);
            // Copies a back, so the final value set by any handler is what the viewer sees.
            a = ev.a;
        }

        public virtual void LastPageButtonClicked(ref bool a)
        {
            _ICRViewerEvents_LastPageButtonClickedEvent ev = new _ICRViewerEvents_LastPageButtonClickedEvent(a);
            parent.RaiseOnLastPageButtonClicked(parent, ev);
            // Copies a back, so the final value set by any handler is what the viewer sees.
            a = ev.a;
        }

        public virtual void FirstPageButtonClicked(ref bool a)
        {
            _ICRViewerEvents_FirstPageButtonClickedEvent ev = new _ICRViewerEvents_FirstPageButtonClickedEvent(a);
            parent.RaiseOnFirstPageButtonClicked(parent, ev);
            // Copies a back, so the final value set by any handler is what the viewer sees.
            a = ev.a;
        }

        public virtual void CloseButtonClicked(ref bool a)
        {
            _ICRViewerEvents_CloseButtonClickedEvent ev = new _ICRViewerEvents_CloseButtonClickedEvent(a);
            parent.RaiseOnCloseButtonClicked(parent, ev);
            // Copies a back, like the other navigation and toolbar callbacks that pass their
            // argument by reference.
            a = ev.a;
        }
    }
}
