// Stand-in for the SMS control (ASMSCTRLLib, SMSC / SMSCClass) that clsMarsMessaging.SendSMS and
// frmOptions use. There is no GSM modem or SMS provider line here, and the control's own licence
// cannot be checked, so this is a plain "no device" stand-in that stays unlicensed: Activate
// accepts no key, GetDeviceCount finds no devices, and SendMessage ends with the control's
// invalid-licence result, which the program reports with its own error.
namespace ASMSCTRLLib
{
    public class SMSC
    {
        private const int InvalidLicense = 2;

        public string Device { get; set; }
        public int DeviceSettings { get; set; }
        public int DeviceSpeed { get; set; }
        public string LogFile { get; set; }
        public int ProviderType { get; set; }
        public string ProviderDialString { get; set; }
        public string ProviderPassword { get; set; }
        public string Sender { get; set; }
        public string Recipient { get; set; }
        public string MessageText { get; set; }
        public int LastError { get; private set; }

        public void Activate(string key)
        {
            LastError = InvalidLicense;
        }

        public void SendMessage(int messageType)
        {
            LastError = InvalidLicense;
        }

        public string GetErrorDescription(int code)
        {
            return code == InvalidLicense ? "invalid license information" : "error " + code;
        }

        public int GetDeviceCount()
        {
            return 0;
        }

        public string GetDevice(int index)
        {
            throw new System.ArgumentOutOfRangeException(nameof(index));
        }
    }

    public class SMSCClass : SMSC
    {
    }
}
