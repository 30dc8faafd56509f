/*
 * Declares the creatable connection object. There is no COM here: Dial goes to this machine's
 * dial-up phone book, and HangUp has no line to close. ComSourceInterfaces names
 * DDialUpConnectionEvents as the event interface the provider attaches sinks to.
 */
namespace DialUpComponent
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), Guid("16CDC803-7A6D-46BB-ACB3-5656294F7116"), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Name"), ComSourceInterfaces("DialUpComponent.DDialUpConnectionEvents\0\0")]
    public partial class DialUpConnectionClass : IDialUpConnection, DialUpConnection, DDialUpConnectionEvents_Event
    {
        /// <summary>
        /// These DispIds equal those in IDialUpConnection, so calls through the class and through
        /// the interface reach the same members.
        /// </summary>
        [DispId(0x60020018)]
        public virtual void Dial() => DialUp.PhoneBook.Dial(Name, (code, text) => Error?.Invoke(code, text), () => Disconnected?.Invoke());
        [DispId(0x60020019)]
        public virtual void HangUp() { }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020017)]
        public virtual extern void Save();
    }
}
