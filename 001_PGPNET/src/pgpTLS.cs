/*
 * Declares Platform Invoke entry points into pgpsdknl.dll for TLS on top of the toolkit. A TLS
 * context is made from a toolkit context handle, and sessions are made from a TLS context. Each
 * session is configured, given send, receive and peek callbacks, and then used for the handshake
 * and for sending and receiving data. Every handle is an untyped IntPtr that this class never
 * releases itself, so each New or Copy call must be matched by a Free call in the caller.
 */
using System;
using System.Runtime.InteropServices;
namespace PGPNET
{
	public class pgpTLS
	{
		//	TLS Context

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPNewTLSContext(IntPtr context, ref IntPtr outRef);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPFreeTLSContext(IntPtr tlscontext);

		/// <summary>
		/// Under default marshalling the bool crosses as a four-byte Win32 BOOL, which is also how
		/// reused comes back from PGPtlsIsReusedSession.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetCache(IntPtr tlsContext, bool useCache);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsClearCache(IntPtr tlsContext);

		//	TLS Session

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPNewTLSSession(IntPtr tlsContext, ref IntPtr outRef);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPFreeTLSSession(IntPtr tlsContext);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPCopyTLSSession(IntPtr tlsContext, ref IntPtr outRef);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetProtocolOptions(IntPtr tlsContext, uint options);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsClose(IntPtr session, bool dontCache);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsIsReusedSession(IntPtr session, ref bool reused);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsHandshake(IntPtr session);
		
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetRemoteUniqueID(IntPtr session, uint remoteID);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetPreferredCipherSuite(IntPtr session, PGPtlsCipherSuiteNum cipher);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetDHPrime(IntPtr session, PGPtlsPrime prime);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsGetRemoteAuthenticatedKey(IntPtr session, ref IntPtr outKey, ref IntPtr outKeyDB);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsGetNegotiatedCipherSuite(IntPtr session, ref PGPtlsCipherSuiteNum outCipher);
		
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsGetState(IntPtr session, ref PGPtlsProtocolState outState);

		/// <summary>
		/// The buffer pointer and its size both go by reference, so the native side can update
		/// either, and the data arrives as a raw pointer rather than a managed array.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsReceive(IntPtr session, ref IntPtr outBuffer, ref int bufferSize);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSend(IntPtr session, IntPtr inBuffer, int inBufferLength);

		//	Callback setup
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetReceiveCallback(IntPtr session, PGPtlsReceiveProcDelegate tlsReceiveProc, IntPtr inData);

		/// <summary>
		/// Each callback delegate is turned into a native function pointer. The caller must keep
		/// its own reference to the delegate for as long as the session may call it, or the garbage
		/// collector can reclaim it.
		/// </summary>
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetSendCallback(IntPtr session, PGPtlsSendProcDelegate tlsSendProc, IntPtr inData);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSetPeekCallback(IntPtr session, PGPtlsPeekProcDelegate tlsPeekProc, IntPtr inData);
		
		//	Communication synchronization
		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsSendQueueIdle(IntPtr session);

		[DllImport("pgpsdknl.dll")]
		public static extern int PGPtlsReceiveBufferSize(IntPtr session);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPtlsGetAlert(IntPtr session, ref PGPtlsAlert outAlert);

		[DllImport("pgpsdknl.dll", EntryPoint = "PGPtlsGetAlertString")]
		private static extern IntPtr PGPtlsGetAlertStringNative(PGPtlsAlert alert);

		public static string PGPtlsGetAlertString(PGPtlsAlert alert)
		{
			return Marshal.PtrToStringAnsi(PGPtlsGetAlertStringNative(alert));
		}
	}
}
