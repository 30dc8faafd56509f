/*
 * The viewer's interfaces: ICrystalReportViewer10, which the ActiveX wrapper forwards to, the event
 * interface its multicaster implements, and the interfaces the proxy classes name. Only the members the
 * wrapper calls are declared.
 */
namespace CrystalActiveXReportViewerLib10
{
    using System;

    /// <summary>
    /// Most members are bool properties that can be both read and written; the rest are reads of
    /// viewer state and calls that take at most one argument, or two in GetLastPageNumber.
    /// </summary>
    public interface ICrystalReportViewer10
    {
        object ReportSource { get; set; }
        bool DisplayGroupTree { get; set; }
        bool DisplayToolbar { get; set; }
        bool EnableGroupTree { get; set; }
        bool EnableNavigationControls { get; set; }
        bool EnableStopButton { get; set; }
        bool EnablePrintButton { get; set; }
        bool EnableZoomControl { get; set; }
        bool EnableCloseButton { get; set; }
        bool EnableProgressControl { get; set; }
        bool EnableSearchControl { get; set; }
        bool EnableRefreshButton { get; set; }
        bool EnableDrillDown { get; set; }
        bool EnableAnimationCtrl { get; set; }
        bool EnableSelectExpertButton { get; set; }
        bool EnableToolbar { get; set; }
        bool DisplayBorder { get; set; }
        bool DisplayTabs { get; set; }
        bool DisplayBackgroundEdge { get; set; }
        bool EnablePopupMenu { get; set; }
        bool EnableExportButton { get; set; }
        bool EnableSearchExpertButton { get; set; }
        bool EnableHelpButton { get; set; }
        bool LaunchHTTPHyperlinksInNewBrowser { get; set; }
        bool EnableLogonPrompts { get; set; }
        string SelectionFormula { get; set; }
        /// <summary>
        /// This returns CRVTrackCursorInfo, which declares no members, so nothing can be called on
        /// the result through this type.
        /// </summary>
        CRVTrackCursorInfo TrackCursorInfo { get; }
        short ActiveViewIndex { get; }
        short ViewCount { get; }
        bool IsBusy { get; }
        void RefreshEx(bool refreshServerData);
        /// <summary>
        /// Returns two results through ref arguments instead of a return value, so the caller
        /// passes two variables that are already assigned, as ref requires.
        /// </summary>
        void GetLastPageNumber(ref int pageN, ref bool lastPageKnown);
        object GetGroup();
        /// <summary>
        /// This returns a string and also takes its argument by ref, so the call can change the
        /// caller's variable as well.
        /// </summary>
        string GetViewName(ref string pTabName);
        void SearchByFormula(string formula);
        void ShowGroup(object groupPath);
        int GetCurrentPageNumber();
        void Zoom(short zoomLevel);
        void ShowNthPage(short pageNumber);
        void ShowLastPage();
        void ShowPreviousPage();
        void ShowNextPage();
        void ShowFirstPage();
        void SearchForText(string text);
        void Refresh();
        void PrintReport();
        /// <summary>
        /// ActiveViewIndex, ViewCount and this index are short, while CloseView and ActivateView
        /// take object, so a short index passed to them is boxed.
        /// </summary>
        object GetViewPath(short index);
        void CloseView(object index);
        void AddView(object groupPath);
        void ActivateView(object index);
        void ViewReport();
    }

    public interface CRVTrackCursorInfo { }

    /// <summary>
    /// Arguments passed by ref carry values back to the viewer from whatever implements this
    /// interface.
    /// </summary>
    public interface _ICRViewerEvents
    {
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
        void SelectionFormulaButtonClicked(ref string a, ref bool b);
        void ShowGroup(ref object a, ref bool b);
        void DrillOnGroup(ref object a, CRDrillType b, ref bool c);
        void DrillOnDetail(ref object a, ref bool b);
        void SearchButtonClicked(string a, ref bool b);
        void ZoomLevelChanged(short a);
        void GroupTreeButtonClicked(bool a);
        void PrintButtonClicked(ref bool a);
        void RefreshButtonClicked(ref bool a);
        void StopButtonClicked(CRLoadingType a, ref bool b);
        void GoToPageNClicked(ref bool a, short b);
        void NextPageButtonClicked(ref bool a);
        void PrevPageButtonClicked(ref bool a);
        void LastPageButtonClicked(ref bool a);
        void FirstPageButtonClicked(ref bool a);
        void CloseButtonClicked(ref bool a);
    }

    /// <summary>
    /// The test shows the path: adding a handler to the provider's SelectionStatusUpdate finds the
    /// connection point for this event interface's Guid and advises one sink per handler. A call of
    /// SelectionStatusUpdate(7) on a sink reaches only that sink's handler.
    /// </summary>
    public delegate void _ICRViewerSelectionEvents_SelectionStatusUpdateEventHandler(uint statusFlags);
    public interface _ICRViewerSelectionEvents { void SelectionStatusUpdate(uint statusFlags); }
    /// <summary>
    /// Removing a handler unadvises only its own sink, by the cookie Advise returned. Removing a
    /// handler that was never added leaves the connection point unchanged.
    /// </summary>
    public interface _ICRViewerSelectionEvents_Event { event _ICRViewerSelectionEvents_SelectionStatusUpdateEventHandler SelectionStatusUpdate; }

    /// <summary>
    /// These interfaces declare no members: they serve as type names only, with nothing callable
    /// through them.
    /// </summary>
    public interface ICrystalReportViewerViewInfo { }
    public interface CRCrystalReportViewerViewInfo : ICrystalReportViewerViewInfo { }
    public interface ICRVEventInfo { }
    public interface CRVEventInfo : ICRVEventInfo { }
    public interface ICRFields { }
    public interface CRVFields : ICRFields { }
    public interface ICollectCRFields { }
    public interface IEnumCRFields { }
    public interface CRVField { }
    public interface ICRVSelectionItem { }
    public interface CRVSelectionItem : ICRVSelectionItem { }
    public interface ICRVSelectionItems { }
    public interface CRVSelectionItems : ICRVSelectionItems { }
}
