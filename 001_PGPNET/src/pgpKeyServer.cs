/*
 * Declares static Platform Invoke entry points into pgpsdknl.dll for key server work, with no
 * managed logic: each member passes its arguments straight to the native export of the same name.
 * Calls that take a context and return an IntPtr turn network and server settings into native
 * values. Calls that return PGPError act on a server handle passed as IntPtr and hand results back
 * through ref parameters. IntPtr values stay opaque here and nothing in this class frees them.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	// pgpKeyServer class
	public class pgpKeyServer
	{
		/// <summary>
		/// The delegate becomes a native function pointer that the runtime keeps alive only for
		/// this call, so the caller must hold a reference for as long as native code may invoke it.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPSetKeyServerIdleEventHandler(PGPEventHandlerProcDelegate inCallback,
		        IntPtr inUserData);

		/// <summary>
		/// Both ref parameters are written by native code, and ref also sends their current values
		/// in, so set them before calling.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerIdleEventHandler(ref PGPEventHandlerProcDelegate outCallback,
		        ref IntPtr outUserData);

		/// <summary>
		/// LPStr marshals the managed string as a null-terminated ANSI copy that lasts only for the
		/// call.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPONetURL(IntPtr context,
		                                       [MarshalAs(UnmanagedType.LPStr)] string url);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPONetHostName(IntPtr context,
		        [MarshalAs(UnmanagedType.LPStr)] string hostName, ushort port);

		/// <summary>
		/// hostAddress is passed as a raw 32-bit value with no byte-order conversion on the managed
		/// side.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPONetHostAddress(IntPtr context, UInt32 hostAddress, ushort port);

		/// <summary>
		/// Timeouts are unsigned, so negative values cannot be expressed, and the number passes
		/// through unchanged.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPONetConnectTimeout(IntPtr context, UInt32 timeout);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPONetReadTimeout(IntPtr context, UInt32 timeout);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPONetWriteTimeout(IntPtr context, UInt32 timeout);

		/// <summary>
		/// Enum arguments are marshaled as their underlying integers, so the managed enum values
		/// must match the native ones.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerProtocol(IntPtr context,
		        PGPKeyServerProtocol serverProtocol);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerKeySpace(IntPtr context,
		        PGPKeyServerKeySpace serverSpace);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerKeyStoreDN(IntPtr context,
		        [MarshalAs(UnmanagedType.LPStr)] string szKeyStoreDn);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerAccessType(IntPtr context,
		        PGPKeyServerAccessType accessType);

		/// <summary>
		/// Key references go across as raw handles that this class neither checks nor takes
		/// ownership of.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerCAKey(IntPtr context,
		        IntPtr caKeyDBObjRef);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerRequestKey(IntPtr context,
		        IntPtr requestKeyDBObjRef);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerSearchKey(IntPtr context,
		        IntPtr searchKeyDBObjRef);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPOKeyServerSearchFilter(IntPtr context,
		        IntPtr searchFilter);

		/// <summary>
		/// Both thread storage calls use IntPtr for the storage, so the value written here can be
		/// passed straight to PGPKeyServerDisposeThreadStorage.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPKeyServerCreateThreadStorage(ref IntPtr outPreviousStorage);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPKeyServerDisposeThreadStorage(IntPtr inPreviousStorage);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPKeyServerInit();

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPKeyServerCleanup();

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPFreeKeyServer(IntPtr inKeyServerRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPIncKeyServerRefCount(IntPtr inKeyServerRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPSetKeyServerEventHandler(IntPtr inKeyServerRef,
		        PGPEventHandlerProcDelegate inCallback, IntPtr inUserData);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerEventHandler(IntPtr inKeyServerRef,
		        ref PGPEventHandlerProcDelegate outCallback, ref IntPtr outUserData);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPCancelKeyServerCall(IntPtr inKeyServerRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPKeyServerOpen(IntPtr inKeyServerRef, IntPtr inTLSSessionRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPKeyServerClose(IntPtr inKeyServerRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerTLSSession(IntPtr inKeyServerRef, ref IntPtr outTLSSessionRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerProtocol(IntPtr inKeyServerRef,
		        ref PGPKeyServerProtocol outType);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerAccessType(IntPtr inKeyServerRef,
		        ref PGPKeyServerAccessType outAccessType);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerKeySpace(IntPtr inKeyServerRef,
		        ref PGPKeyServerKeySpace outKeySpace);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerPort(IntPtr inKeyServerRef, ref ushort outPort);

		/// <summary>
		/// outHostName and outPath receive native pointers rather than managed strings, and reading
		/// them as text is left to the caller.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerHostName(IntPtr inKeyServerRef, ref IntPtr outHostName);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerAddress(IntPtr inKeyServerRef, ref UInt32 outAddress);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetKeyServerPath(IntPtr inKeyServerRef, ref IntPtr outPath);

		[DllImport("pgpsdknl.dll")]
		static public extern IntPtr PGPGetKeyServerContext(IntPtr inKeyServerRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetLastKeyServerErrorString(IntPtr inKeyServerRef,
		        ref IntPtr outErrorString);

		/// <summary>
		/// Results and failed-key sets here and in the calls below come back only as IntPtr values
		/// written through ref.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPQueryKeyServer(IntPtr inKeyServerRef, IntPtr inFilterRef,
		        ref IntPtr searchResultsDB);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPUploadToKeyServer(IntPtr inKeyServerRef, IntPtr inKeysToUpload,
		        ref IntPtr outKeysThatFailed);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPDeleteFromKeyServer(IntPtr inKeyServerRef,
		        IntPtr inKeysToDelete, ref IntPtr outKeysThatFailed);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPDisableFromKeyServer(IntPtr inKeyServerRef,
		        IntPtr inKeysToDisable, ref IntPtr outKeysThatFailed);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPSendGroupsToServer(IntPtr inKeyServerRef, IntPtr inGroupSetRef);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPRetrieveGroupsFromServer(IntPtr inKeyServerRef, ref IntPtr outGroupSetRef);

		/// <summary>
		/// The monitor goes by ref here so native code can fill it, but it goes by value to
		/// PGPFreeServerMonitor.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPNewServerMonitor(IntPtr inKeyServerRef,
		        ref PGPKeyServerMonitor outMonitor);

		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPFreeServerMonitor(PGPKeyServerMonitor inMonitor);

		/// <summary>
		/// proxyAddress and proxyPort are both written through ref by a single call that takes
		/// context and type as its inputs.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		static public extern PGPError PGPGetProxyServer(IntPtr context,
		        PGPProxyServerType type, ref IntPtr proxyAddress, ref ushort proxyPort);
	};
};
