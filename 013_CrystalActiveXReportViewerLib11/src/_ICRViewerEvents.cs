/*
 * The viewer's event interface that the sink helper implements, the delegates its fields hold (each
 * passes its arguments as the sink's call does), and the two enums the events carry.
 */
namespace CrystalActiveXReportViewerLib11
{
    /// <summary>
    /// The viewer calls these methods on the sink. By-reference arguments carry a handler's writes
    /// back to the caller, as the test shows for SelectionFormulaButtonClicked and DrillOnGroup.
    /// </summary>
    public interface _ICRViewerEvents
    {
        void ViewClosed(int a);
        /// <summary>
        /// Both arguments are ref, so the caller reads back whatever the handler leaves in them.
        /// </summary>
        void OnLaunchHyperlink(ref string a, ref bool b);
        void OnChangeObjectRect(object a, int b, int c, int d, int e);
        void OnContextMenu(object a, int b, int c, ref bool d);
        void FocusChanged(bool a);
        void HelpButtonClicked();
        void DrillOnSubreport(ref object a, string b, string c, int d, int e, ref bool f);
        void DrillOnGraph(int a, int b, int c, ref bool d);
        void SearchExpertButtonClicked(ref bool a);
        void ExportButtonClicked(ref bool a);
        void OnReportSourceError(string a, int b, ref bool c);
        void ViewChanged(int a, int b);
        void ViewChanging(int a, int b);
        void DownloadFinished(CRLoadingType a);
        void DownloadStarted(CRLoadingType a);
        void DblClicked(int a, int b, ref object c, ref bool d);
        void Clicked(int a, int b, ref object c, ref bool d);
        void SelectionFormulaBuilt(string a, ref bool b);
        /// <summary>
        /// This method takes the string by ref, while the matching delegate takes it as out. A ref
        /// variable can be passed on as out, but the handler must assign it before returning and
        /// cannot read its earlier content, so the test's empty string is simply replaced.
        /// </summary>
        void SelectionFormulaButtonClicked(ref string a, ref bool b);
        void ShowGroup(ref object a, ref bool b);
        /// <summary>
        /// The test's handler receives crDrillOnGroupTree as sent and writes false into the last
        /// argument, which the caller then sees.
        /// </summary>
        void DrillOnGroup(ref object a, CRDrillType b, ref bool c);
        void SearchButtonClicked(string a, ref bool b);
        void ZoomLevelChanged(short a);
        void GroupTreeButtonClicked(bool a);
        void PrintButtonClicked(ref bool a);
        void RefreshButtonClicked(ref bool a);
        void StopButtonClicked(CRLoadingType a, ref bool b);
        /// <summary>
        /// Here the bool comes before the short, unlike the other button events. Its delegate keeps
        /// the same order, so forwarding the arguments in position stays correct.
        /// </summary>
        void GoToPageNClicked(ref bool a, short b);
        void NextPageButtonClicked(ref bool a);
        void PrevPageButtonClicked(ref bool a);
        void LastPageButtonClicked(ref bool a);
        void FirstPageButtonClicked(ref bool a);
        void CloseButtonClicked(ref bool a);
    }

    /// <summary>
    /// Each delegate matches one method above in parameter types, order and ref modifiers, except
    /// that SelectionFormulaButtonClicked's string is out. A sink method can therefore forward its
    /// arguments as they came.
    /// </summary>
    public delegate void _ICRViewerEvents_ViewClosedEventHandler(int a);
    public delegate void _ICRViewerEvents_OnLaunchHyperlinkEventHandler(ref string a, ref bool b);
    public delegate void _ICRViewerEvents_OnChangeObjectRectEventHandler(object a, int b, int c, int d, int e);
    public delegate void _ICRViewerEvents_OnContextMenuEventHandler(object a, int b, int c, ref bool d);
    public delegate void _ICRViewerEvents_FocusChangedEventHandler(bool a);
    public delegate void _ICRViewerEvents_HelpButtonClickedEventHandler();
    public delegate void _ICRViewerEvents_DrillOnSubreportEventHandler(ref object a, string b, string c, int d, int e, ref bool f);
    public delegate void _ICRViewerEvents_DrillOnGraphEventHandler(int a, int b, int c, ref bool d);
    public delegate void _ICRViewerEvents_SearchExpertButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_ExportButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_OnReportSourceErrorEventHandler(string a, int b, ref bool c);
    public delegate void _ICRViewerEvents_ViewChangedEventHandler(int a, int b);
    public delegate void _ICRViewerEvents_ViewChangingEventHandler(int a, int b);
    public delegate void _ICRViewerEvents_DownloadFinishedEventHandler(CRLoadingType a);
    public delegate void _ICRViewerEvents_DownloadStartedEventHandler(CRLoadingType a);
    public delegate void _ICRViewerEvents_DblClickedEventHandler(int a, int b, ref object c, ref bool d);
    public delegate void _ICRViewerEvents_ClickedEventHandler(int a, int b, ref object c, ref bool d);
    public delegate void _ICRViewerEvents_SelectionFormulaBuiltEventHandler(string a, ref bool b);
    public delegate void _ICRViewerEvents_SelectionFormulaButtonClickedEventHandler(out string a, ref bool b);
    public delegate void _ICRViewerEvents_ShowGroupEventHandler(ref object a, ref bool b);
    public delegate void _ICRViewerEvents_DrillOnGroupEventHandler(ref object a, CRDrillType b, ref bool c);
    public delegate void _ICRViewerEvents_SearchButtonClickedEventHandler(string a, ref bool b);
    public delegate void _ICRViewerEvents_ZoomLevelChangedEventHandler(short a);
    public delegate void _ICRViewerEvents_GroupTreeButtonClickedEventHandler(bool a);
    /// <summary>
    /// In the test no handler is attached to PrintButtonClicked, and the flag stays true: an event
    /// without a handler leaves the caller's by-reference values as they were.
    /// </summary>
    public delegate void _ICRViewerEvents_PrintButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_RefreshButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_StopButtonClickedEventHandler(CRLoadingType a, ref bool b);
    public delegate void _ICRViewerEvents_GoToPageNClickedEventHandler(ref bool a, short b);
    public delegate void _ICRViewerEvents_NextPageButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_PrevPageButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_LastPageButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_FirstPageButtonClickedEventHandler(ref bool a);
    public delegate void _ICRViewerEvents_CloseButtonClickedEventHandler(ref bool a);

    /// <summary>
    /// Numbered 0 to 3; DownloadStarted, DownloadFinished and StopButtonClicked carry it.
    /// </summary>
    public enum CRLoadingType { crLoadingNothing = 0, crLoadingPages = 1, crLoadingTotaller = 2, crLoadingQueryInfo = 3 }

    /// <summary>
    /// Numbered 0 to 4. DrillOnGroup carries it, and the test passes crDrillOnGroupTree (value 1)
    /// through to its handler unchanged.
    /// </summary>
    public enum CRDrillType { crDrillOnGroup = 0, crDrillOnGroupTree = 1, crDrillOnGraph = 2, crDrillOnMap = 3, crDrillOnSubreport = 4 }
}
