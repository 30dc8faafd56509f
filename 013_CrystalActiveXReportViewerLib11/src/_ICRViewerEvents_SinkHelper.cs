/*
 * Implements the viewer's event interface as forwarding methods, one per event, each backed by a
 * public delegate field with a matching signature. When an event fires, the viewer calls the
 * matching method here. That method checks its own field and, if a handler is attached, calls it
 * with the same arguments. By-reference arguments are passed straight through, so whatever the
 * handler writes flows back to the viewer. Events share no state: each method reads only its own
 * field, and a null field means the event is silently dropped, so handlers must be attached before
 * the events they care about fire.
 */
namespace CrystalActiveXReportViewerLib11 
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM sees only the members
    /// of the implemented event interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ICRViewerEvents_SinkHelper : _ICRViewerEvents
    {
        
        /// <summary>
        /// Each field below holds the handler for one event and starts as null. Assigning a field
        /// replaces any earlier handler, while += combines several handlers into one multicast
        /// delegate that runs them in order.
        /// </summary>
        public _ICRViewerEvents_ViewClosedEventHandler m_ViewClosedDelegate = null;
        
        public _ICRViewerEvents_OnLaunchHyperlinkEventHandler m_OnLaunchHyperlinkDelegate = null;
        
        public _ICRViewerEvents_OnChangeObjectRectEventHandler m_OnChangeObjectRectDelegate = null;
        
        public _ICRViewerEvents_OnContextMenuEventHandler m_OnContextMenuDelegate = null;
        
        public _ICRViewerEvents_FocusChangedEventHandler m_FocusChangedDelegate = null;
        
        public _ICRViewerEvents_HelpButtonClickedEventHandler m_HelpButtonClickedDelegate = null;
        
        public _ICRViewerEvents_DrillOnSubreportEventHandler m_DrillOnSubreportDelegate = null;
        
        public _ICRViewerEvents_DrillOnGraphEventHandler m_DrillOnGraphDelegate = null;
        
        public _ICRViewerEvents_SearchExpertButtonClickedEventHandler m_SearchExpertButtonClickedDelegate = null;
        
        public _ICRViewerEvents_ExportButtonClickedEventHandler m_ExportButtonClickedDelegate = null;
        
        public _ICRViewerEvents_OnReportSourceErrorEventHandler m_OnReportSourceErrorDelegate = null;
        
        public _ICRViewerEvents_ViewChangedEventHandler m_ViewChangedDelegate = null;
        
        public _ICRViewerEvents_ViewChangingEventHandler m_ViewChangingDelegate = null;
        
        public _ICRViewerEvents_DownloadFinishedEventHandler m_DownloadFinishedDelegate = null;
        
        public _ICRViewerEvents_DownloadStartedEventHandler m_DownloadStartedDelegate = null;
        
        public _ICRViewerEvents_DblClickedEventHandler m_DblClickedDelegate = null;
        
        public _ICRViewerEvents_ClickedEventHandler m_ClickedDelegate = null;
        
        public _ICRViewerEvents_SelectionFormulaBuiltEventHandler m_SelectionFormulaBuiltDelegate = null;
        
        public _ICRViewerEvents_SelectionFormulaButtonClickedEventHandler m_SelectionFormulaButtonClickedDelegate = null;
        
        public _ICRViewerEvents_ShowGroupEventHandler m_ShowGroupDelegate = null;
        
        public _ICRViewerEvents_DrillOnGroupEventHandler m_DrillOnGroupDelegate = null;
        
        public _ICRViewerEvents_SearchButtonClickedEventHandler m_SearchButtonClickedDelegate = null;
        
        public _ICRViewerEvents_ZoomLevelChangedEventHandler m_ZoomLevelChangedDelegate = null;
        
        public _ICRViewerEvents_GroupTreeButtonClickedEventHandler m_GroupTreeButtonClickedDelegate = null;
        
        public _ICRViewerEvents_PrintButtonClickedEventHandler m_PrintButtonClickedDelegate = null;
        
        public _ICRViewerEvents_RefreshButtonClickedEventHandler m_RefreshButtonClickedDelegate = null;
        
        public _ICRViewerEvents_StopButtonClickedEventHandler m_StopButtonClickedDelegate = null;
        
        public _ICRViewerEvents_GoToPageNClickedEventHandler m_GoToPageNClickedDelegate = null;
        
        public _ICRViewerEvents_NextPageButtonClickedEventHandler m_NextPageButtonClickedDelegate = null;
        
        public _ICRViewerEvents_PrevPageButtonClickedEventHandler m_PrevPageButtonClickedDelegate = null;
        
        public _ICRViewerEvents_LastPageButtonClickedEventHandler m_LastPageButtonClickedDelegate = null;
        
        public _ICRViewerEvents_FirstPageButtonClickedEventHandler m_FirstPageButtonClickedDelegate = null;
        
        public _ICRViewerEvents_CloseButtonClickedEventHandler m_CloseButtonClickedDelegate = null;

        public int m_dwCookie = 0;

        /// <summary>
        /// Internal, so only code in the same assembly can create a sink; every handler field stays
        /// null until something assigns it.
        /// </summary>
        internal _ICRViewerEvents_SinkHelper()
        {
        }
        
        /// <summary>
        /// With no handler attached the call does nothing, and the viewer sees no difference from a
        /// handled event.
        /// </summary>
        public void ViewClosed(int a)
        {
            if ((m_ViewClosedDelegate != null))
            {
                m_ViewClosedDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Both arguments are by reference, so a handler may replace string a and set b, and the
        /// viewer reads back the final values. With no handler, both return exactly as the viewer
        /// passed them.
        /// </summary>
        public void OnLaunchHyperlink(ref string a, ref bool b)
        {
            if ((m_OnLaunchHyperlinkDelegate != null))
            {
                m_OnLaunchHyperlinkDelegate(ref a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// Object a and the ints b to e are all passed by value, so the handler can only observe
        /// this event.
        /// </summary>
        public void OnChangeObjectRect(object a, int b, int c, int d, int e)
        {
            if ((m_OnChangeObjectRectDelegate != null))
            {
                m_OnChangeObjectRectDelegate(a, b, c, d, e);
                return;
            }
        }
        
        /// <summary>
        /// Only d goes back to the viewer; reassigning a, b or c inside the handler has no effect
        /// outside it.
        /// </summary>
        public void OnContextMenu(object a, int b, int c, ref bool d)
        {
            if ((m_OnContextMenuDelegate != null))
            {
                m_OnContextMenuDelegate(a, b, c, ref d);
                return;
            }
        }
        
        /// <summary>
        /// Notification only: bool a arrives by value.
        /// </summary>
        public void FocusChanged(bool a)
        {
            if ((m_FocusChangedDelegate != null))
            {
                m_FocusChangedDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Takes no arguments, so the handler learns only that the event fired.
        /// </summary>
        public void HelpButtonClicked()
        {
            if ((m_HelpButtonClickedDelegate != null))
            {
                m_HelpButtonClickedDelegate();
                return;
            }
        }

        /// <summary>
        /// A handler may replace object a and set f, while the strings b and c and the ints d and e
        /// reach it only as values.
        /// </summary>
        public void DrillOnSubreport(ref object a, string b, string c, int d, int e, ref bool f)
        {
            if ((m_DrillOnSubreportDelegate != null))
            {
                m_DrillOnSubreportDelegate(ref a, b, c, d, e, ref f);
                return;
            }
        }
        
        /// <summary>
        /// When several handlers are combined with +=, all of them receive the same d by reference.
        /// A later handler therefore sees, and may overwrite, the value an earlier one wrote, and
        /// the viewer gets the last write.
        /// </summary>
        public void DrillOnGraph(int a, int b, int c, ref bool d)
        {
            if ((m_DrillOnGraphDelegate != null))
            {
                m_DrillOnGraphDelegate(a, b, c, ref d);
                return;
            }
        }
        
        /// <summary>
        /// The handler's last write to a is the value the viewer receives; with no handler, a is
        /// unchanged.
        /// </summary>
        public void SearchExpertButtonClicked(ref bool a)
        {
            if ((m_SearchExpertButtonClickedDelegate != null))
            {
                m_SearchExpertButtonClickedDelegate(ref a);
                return;
            }
        }
        
        public void ExportButtonClicked(ref bool a)
        {
            if ((m_ExportButtonClickedDelegate != null))
            {
                m_ExportButtonClickedDelegate(ref a);
                return;
            }
        }
        
        /// <summary>
        /// Only c can be changed by the handler; a and b arrive by value.
        /// </summary>
        public void OnReportSourceError(string a, int b, ref bool c)
        {
            if ((m_OnReportSourceErrorDelegate != null))
            {
                m_OnReportSourceErrorDelegate(a, b, ref c);
                return;
            }
        }

        /// <summary>
        /// Both ints arrive by value, so the handler cannot hand anything back to the viewer.
        /// </summary>
        public void ViewChanged(int a, int b)
        {
            if ((m_ViewChangedDelegate != null))
            {
                m_ViewChangedDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// Unlike the button events, this pre-change notification offers no by-reference argument,
        /// so the handler can observe but not alter the change.
        /// </summary>
        public void ViewChanging(int a, int b)
        {
            if ((m_ViewChangingDelegate != null))
            {
                m_ViewChangingDelegate(a, b);
                return;
            }
        }
        
        /// <summary>
        /// DownloadStarted and DownloadFinished take the same single CRLoadingType argument. One
        /// method can serve both, but it must be assigned to each field separately, because the
        /// delegate types differ.
        /// </summary>
        public void DownloadFinished(CRLoadingType a)
        {
            if ((m_DownloadFinishedDelegate != null))
            {
                m_DownloadFinishedDelegate(a);
                return;
            }
        }
        
        public void DownloadStarted(CRLoadingType a)
        {
            if ((m_DownloadStartedDelegate != null))
            {
                m_DownloadStartedDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Shares its shape with Clicked: ints a and b by value, object c and bool d by reference,
        /// so a handler may replace c as well as set d.
        /// </summary>
        public void DblClicked(int a, int b, ref object c, ref bool d)
        {
            if ((m_DblClickedDelegate != null))
            {
                m_DblClickedDelegate(a, b, ref c, ref d);
                return;
            }
        }
        
        public void Clicked(int a, int b, ref object c, ref bool d)
        {
            if ((m_ClickedDelegate != null))
            {
                m_ClickedDelegate(a, b, ref c, ref d);
                return;
            }
        }
        
        /// <summary>
        /// String a arrives by value; only b returns to the viewer.
        /// </summary>
        public void SelectionFormulaBuilt(string a, ref bool b)
        {
            if ((m_SelectionFormulaBuiltDelegate != null))
            {
                m_SelectionFormulaBuiltDelegate(a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// The delegate takes a as an out argument although the viewer passes it by reference. The
        /// handler therefore cannot read the incoming string and must assign a before returning,
        /// and that value is what the viewer gets back. With no handler, a keeps the viewer's
        /// value.
        /// </summary>
        public void SelectionFormulaButtonClicked(ref string a, ref bool b)
        {
            if ((m_SelectionFormulaButtonClickedDelegate != null))
            {
                m_SelectionFormulaButtonClickedDelegate(out a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// Both arguments are by reference, so the handler may replace object a as well as set b.
        /// </summary>
        public void ShowGroup(ref object a, ref bool b)
        {
            if ((m_ShowGroupDelegate != null))
            {
                m_ShowGroupDelegate(ref a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// CRDrillType b is passed by value between the two by-reference arguments a and c.
        /// </summary>
        public void DrillOnGroup(ref object a, CRDrillType b, ref bool c)
        {
            if ((m_DrillOnGroupDelegate != null))
            {
                m_DrillOnGroupDelegate(ref a, b, ref c);
                return;
            }
        }
        
        /// <summary>
        /// String a arrives by value; only b can be changed for the viewer.
        /// </summary>
        public void SearchButtonClicked(string a, ref bool b)
        {
            if ((m_SearchButtonClickedDelegate != null))
            {
                m_SearchButtonClickedDelegate(a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// Short a is forwarded as is, with no range check here.
        /// </summary>
        public void ZoomLevelChanged(short a)
        {
            if ((m_ZoomLevelChangedDelegate != null))
            {
                m_ZoomLevelChangedDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Bool a arrives by value, so this is a notification only.
        /// </summary>
        public void GroupTreeButtonClicked(bool a)
        {
            if ((m_GroupTreeButtonClickedDelegate != null))
            {
                m_GroupTreeButtonClickedDelegate(a);
                return;
            }
        }
        
        /// <summary>
        /// Each single-flag button event has its own delegate type. A shared handler method still
        /// has to be assigned to every field it should serve.
        /// </summary>
        public void PrintButtonClicked(ref bool a)
        {
            if ((m_PrintButtonClickedDelegate != null))
            {
                m_PrintButtonClickedDelegate(ref a);
                return;
            }
        }
        
        public void RefreshButtonClicked(ref bool a)
        {
            if ((m_RefreshButtonClickedDelegate != null))
            {
                m_RefreshButtonClickedDelegate(ref a);
                return;
            }
        }
        
        /// <summary>
        /// CRLoadingType a arrives by value; b is the only value returned to the viewer.
        /// </summary>
        public void StopButtonClicked(CRLoadingType a, ref bool b)
        {
            if ((m_StopButtonClickedDelegate != null))
            {
                m_StopButtonClickedDelegate(a, ref b);
                return;
            }
        }
        
        /// <summary>
        /// The flag comes first and the short b second, the reverse of StopButtonClicked, so a
        /// handler written for one ordering will not match the other.
        /// </summary>
        public void GoToPageNClicked(ref bool a, short b)
        {
            if ((m_GoToPageNClickedDelegate != null))
            {
                m_GoToPageNClickedDelegate(ref a, b);
                return;
            }
        }
        
        /// <summary>
        /// The four page-navigation events share one signature, but each calls only its own field.
        /// </summary>
        public void NextPageButtonClicked(ref bool a)
        {
            if ((m_NextPageButtonClickedDelegate != null))
            {
                m_NextPageButtonClickedDelegate(ref a);
                return;
            }
        }
        
        public void PrevPageButtonClicked(ref bool a)
        {
            if ((m_PrevPageButtonClickedDelegate != null))
            {
                m_PrevPageButtonClickedDelegate(ref a);
                return;
            }
        }
        
        public void LastPageButtonClicked(ref bool a)
        {
            if ((m_LastPageButtonClickedDelegate != null))
            {
                m_LastPageButtonClickedDelegate(ref a);
                return;
            }
        }
        
        public void FirstPageButtonClicked(ref bool a)
        {
            if ((m_FirstPageButtonClickedDelegate != null))
            {
                m_FirstPageButtonClickedDelegate(ref a);
                return;
            }
        }
        
        /// <summary>
        /// With no handler attached, a returns to the viewer with the value the viewer passed in.
        /// </summary>
        public void CloseButtonClicked(ref bool a)
        {
            if ((m_CloseButtonClickedDelegate != null))
            {
                m_CloseButtonClickedDelegate(ref a);
                return;
            }
        }
    }
}
