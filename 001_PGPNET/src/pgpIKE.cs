using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points for a key-exchange context. The context reports through a callback
	/// delegate supplied with inUserData when it is created. It is driven by passing a message type
	/// and its data to PGPikeProcessMessage.
	/// </summary>
	public class pgpIKE {
	/// <summary>
	/// If native code keeps ikeMessageProc beyond this call, the managed delegate must stay
	/// referenced until PGPFreeIKEContext, or the garbage collector can reclaim it.
	/// </summary>
	[DllImport ("pgpsdknl.dll", EntryPoint="PGPNewIKEContext", ExactSpelling=true)]
	public static extern PGPError PGPNewIKEContext (
	 IntPtr context, 
	 PGPikeMessageProcDelegate ikeMessageProc,
	 IntPtr inUserData,
	 ref IntPtr outRef);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPFreeIKEContext", ExactSpelling=true)]
	public static extern PGPError PGPFreeIKEContext (
	 IntPtr pikeContext);	

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPikeProcessMessage", ExactSpelling=true)]
	public static extern PGPError PGPikeProcessMessage (
	 IntPtr pikecontext,
	 PGPikeMessageType msg,
	 IntPtr data); 
	}
}
