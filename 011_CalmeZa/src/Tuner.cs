/*
 * Declares the print helper as the program would hold it, the interface whose events the event
 * provider implements, and the helper class's side of those events.
 */
namespace CalmeZa {
    /// <summary>
    /// With ComImport and CoClass, new Tuner() in C# builds a TunerClass, and one Tuner reference
    /// reaches both the ITuner members and the three events.
    /// </summary>
    [System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.Guid("54D7F66C-3094-40F6-ABCB-694794400AAD"), System.Runtime.InteropServices.CoClass(typeof(CalmeZa.TunerClass))]
    public interface Tuner : CalmeZa.ITuner, CalmeZa._ITunerEvents_Event {
    }
    /// <summary>
    /// ComVisible(false) keeps this interface out of what COM sees; it serves managed code's += and
    /// -=.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public interface _ITunerEvents_Event {
        event CalmeZa._ITunerEvents_OnStartPrintEventHandler OnStartPrint;
        event CalmeZa._ITunerEvents_OnEndPrintEventHandler OnEndPrint;
        event CalmeZa._ITunerEvents_OnQuerySettingsEventHandler OnQuerySettings;
    }
    public partial class TunerClass {
        public virtual extern event CalmeZa._ITunerEvents_OnStartPrintEventHandler OnStartPrint;
        public virtual extern event CalmeZa._ITunerEvents_OnEndPrintEventHandler OnEndPrint;
        public virtual extern event CalmeZa._ITunerEvents_OnQuerySettingsEventHandler OnQuerySettings;
    }
    internal sealed partial class _ITunerEvents_EventProvider {
        /// <summary>
        /// These are explicit implementations, so the events exist only through an
        /// _ITunerEvents_Event reference. Each add or remove passes the handler to the add_ or
        /// remove_ method named for the same event.
        /// </summary>
        event CalmeZa._ITunerEvents_OnStartPrintEventHandler CalmeZa._ITunerEvents_Event.OnStartPrint { add { add_OnStartPrint(value); } remove { remove_OnStartPrint(value); } }
        event CalmeZa._ITunerEvents_OnEndPrintEventHandler CalmeZa._ITunerEvents_Event.OnEndPrint { add { add_OnEndPrint(value); } remove { remove_OnEndPrint(value); } }
        event CalmeZa._ITunerEvents_OnQuerySettingsEventHandler CalmeZa._ITunerEvents_Event.OnQuerySettings { add { add_OnQuerySettings(value); } remove { remove_OnQuerySettings(value); } }
    }
}
