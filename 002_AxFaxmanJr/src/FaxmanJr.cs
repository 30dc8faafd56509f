/*
 * Declares the fax control's own interfaces and enums that this wrapper and the program name: the
 * control interface the host forwards to, the device finder, the status and device records, and
 * the event interface the multicaster implements. Only the members called somewhere are listed,
 * and the enums only carry the numbers the program assigns. The control itself is not here: what
 * the program creates at run time implements these types.
 */
namespace FaxmanJr
{
    public enum FAX_DEV_CLASS { }

    public enum Resolution { }

    public enum _DEVICE_STAT { }

    public interface FaxStatusObj
    {
        string CurrentStatusDesc { get; }
        int ErrorCode { get; }
        string ErrorDesc { get; }
    }

    public interface DeviceDesc
    {
        short Port { get; }
        short bClass1 { get; }
        short bClass2 { get; }
        short bClass20 { get; }
    }

    public interface IFaxFinder
    {
        DeviceDesc this[short nIndex] { get; }
        short DeviceCount { get; }
        void AutoDetect();
    }

    public interface IFaxManJr
    {
        string FaxNumber { get; set; }
        string FaxName { get; set; }
        string FaxSubject { get; set; }
        string UserName { get; set; }
        string FaxBanner { get; set; }
        string FaxCoverPage { get; set; }
        string FaxComments { get; set; }
        string UserCompany { get; set; }
        string FaxCompany { get; set; }
        string UserFaxNumber { get; set; }
        string UserVoiceNumber { get; set; }
        string FaxUserData { get; set; }
        string LocalID { get; set; }
        string FaxFiles { get; set; }
        short Port { get; set; }
        FAX_DEV_CLASS Class { get; set; }
        string DeviceReset { get; set; }
        string DeviceInit { get; set; }
        Resolution FaxResolution { get; set; }
        string ReceiveDir { get; set; }
        _DEVICE_STAT Status { get; }
        int CommHandle { set; }
        FaxStatusObj StatusObject { get; }
        void SendFax();
        void CancelFax();
        void Receive(short nRingCnt);
        void ImportFiles(string pszOutFile, string pszInFiles);
        void Listen();
        void WaitForEvent(int lWaitTime);
    }

    /// <summary>
    /// The callbacks the control makes, in the form AxFaxmanJrEventMulticaster receives them.
    /// </summary>
    public interface _FaxManJrEvents
    {
        void Status(FaxStatusObj pStatObj);
        void Message(string bsMsg, short bNewLine);
        void NegotiatedParms(FaxStatusObj pStatObj);
        void Pages(FaxStatusObj pStatObj);
        void StartTime(FaxStatusObj pStatObj);
        void EndTime(FaxStatusObj pStatObj);
        void CompletionStatus(FaxStatusObj pStatObj);
        void Ring(out short pnAction);
        void ReceiveFileName(FaxStatusObj pStatObj);
    }

    /// <summary>
    /// The control's events as the program handles them (WithEvents on the fax object).
    /// </summary>
    public delegate void _FaxManJrEvents_StatusEventHandler(FaxStatusObj pStatObj);
    public delegate void _FaxManJrEvents_CompletionStatusEventHandler(FaxStatusObj pStatObj);
}
