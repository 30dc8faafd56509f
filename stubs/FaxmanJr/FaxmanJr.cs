// Stand-in for the fax control's runtime object, the one the program creates with
// New FaxmanJr.FaxmanJr (clsMarsMessaging.SendFax). No fax modem is reachable here, so it is a
// plain "no device" stand-in: it keeps what the program sets, and SendFax reports through the
// control's events that the modem gave no response, which ends the send with the program's own
// message instead of leaving it waiting. ImportFiles converts nothing: that needs the device's
// renderer. The interfaces it implements are 002's (namespace FaxmanJr in AxFaxmanJr.dll).
namespace FaxmanJr
{
    public class FaxmanJr : IFaxManJr
    {
        public event _FaxManJrEvents_StatusEventHandler Status;
        public event _FaxManJrEvents_CompletionStatusEventHandler CompletionStatus;

        public string FaxNumber { get; set; }
        public string FaxName { get; set; }
        public string FaxSubject { get; set; }
        public string UserName { get; set; }
        public string FaxBanner { get; set; }
        public string FaxCoverPage { get; set; }
        public string FaxComments { get; set; }
        public string UserCompany { get; set; }
        public string FaxCompany { get; set; }
        public string UserFaxNumber { get; set; }
        public string UserVoiceNumber { get; set; }
        public string FaxUserData { get; set; }
        public string LocalID { get; set; }
        public string FaxFiles { get; set; }
        public short Port { get; set; }
        public FAX_DEV_CLASS Class { get; set; }
        public string DeviceReset { get; set; }
        public string DeviceInit { get; set; }
        public Resolution FaxResolution { get; set; }
        public string ReceiveDir { get; set; }
        _DEVICE_STAT IFaxManJr.Status => default(_DEVICE_STAT);
        public int CommHandle { set { } }
        public FaxStatusObj StatusObject { get; private set; }

        public void SendFax()
        {
            StatusObject = new State("No fax device on port " + Port, 0, "");
            Status?.Invoke(StatusObject);
            StatusObject = new State("Failed", 1, "No Response to Command");
            CompletionStatus?.Invoke(StatusObject);
        }

        public void CancelFax() { }
        public void Receive(short nRingCnt) { }
        public void ImportFiles(string pszOutFile, string pszInFiles) { }
        public void Listen() { }
        public void WaitForEvent(int lWaitTime) { }

        private class State : FaxStatusObj
        {
            public State(string desc, int code, string error)
            {
                CurrentStatusDesc = desc;
                ErrorCode = code;
                ErrorDesc = error;
            }

            public string CurrentStatusDesc { get; }
            public int ErrorCode { get; }
            public string ErrorDesc { get; }
        }
    }
}
