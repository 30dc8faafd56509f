/*
 * Binds toolkit startup and shutdown, contexts, file specs, time, error state and self-tests
 * through Platform Invoke. The bindings are split across pgpsdk.dll and pgpsdknl.dll, so both
 * libraries must be loadable. Init calls pair with Cleanup calls. Contexts and file specs come
 * back as IntPtr handles that the caller must later hand to the matching Free function. String
 * arguments use the default ANSI marshalling.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
namespace PGPNET
{
	public class pgpUtilities
	{
		//Flags
		public const int kPGPFlags_ForceLocalExecution = (1 << 1);
		/// <summary>
		/// The two flags are separate bits, 2 and 4, so they combine with OR: both together give 6,
		/// which needs a cast to uint for the uint options parameters.
		/// </summary>
		public const int kPGPFlags_SuppressCacheThread = (1 << 2);
		
		//Init
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPsdkInit(uint options);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPsdkSetLanguage(IntPtr langStringsHome, PGPLanguage lang);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPsdkCleanup();

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPsdkNetworkLibInit(uint options);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPsdkNetworkLibCleanup();

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPsdkUILibInit(uint options);

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPsdkUILibCleanup();

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPLoadPluginModule(IntPtr context, IntPtr moduleFile, IntPtr sigFile, ref uint nCipher, ref uint nHash, ref uint nPubkey);

		[DllImport("pgpsdknl.dll")]
		public static extern uint PGPGetPGPsdkVersion();

		[DllImport("pgpsdknl.dll")]
		public static extern PGPError PGPGetPGPsdkVersionString(StringBuilder versionString);

		/// <summary>
		/// Returns the API version as a uint, the same type that PGPNewContext takes as
		/// sdkAPIVersion.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern uint PGPGetPGPsdkAPIVersion();


		//  Context
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPNewContext(uint sdkAPIVersion, ref IntPtr newContext);

		/// <summary>
		/// contextInfo is a raw pointer, so a structure such as PGPCustomContextInfo is not
		/// marshalled automatically. The caller has to copy it into unmanaged memory, for example
		/// with Marshal.StructureToPtr, and free that memory itself.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPNewContextCustom(IntPtr contextInfo, ref IntPtr newContext);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPFreeContext(IntPtr context);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGetContextUserValue(IntPtr context, ref IntPtr userValue);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPSetContextUserValue(IntPtr context, IntPtr userValue);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPContextGetRandomBytes(IntPtr context, byte[] buf, int len);

		[DllImport("pgpsdk.dll")]
		public static extern uint PGPContextReserveRandomBytes(IntPtr context, uint minSize);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPPeekContextMemoryMgr(IntPtr context);
		
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPNewFileSpecFromFullPath(IntPtr context, string path, ref IntPtr outRef);

		/// <summary>
		/// The full path comes back as a raw pointer rather than a managed string, so the caller
		/// converts it, for example with Marshal.PtrToStringAnsi.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGetFullPathFromFileSpec(IntPtr fileRef, ref IntPtr fullPathPtr);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPCopyFileSpec(IntPtr fileRef, ref IntPtr newFileRef);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPFreeFileSpec(IntPtr fileRef);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPRenameFile(IntPtr fileRef, string newName);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPDeleteFile(IntPtr fileRef);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPClearFile(IntPtr fileRef);

		//  Time
		[DllImport("pgpsdk.dll")]
		public static extern uint PGPGetTime();

		/// <summary>
		/// The uint time value is split into calendar parts, which are written back through the
		/// three ref arguments.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern void PGPGetYMDFromPGPTime(uint theTime, ref ushort year, ref ushort month, ref ushort day);

		//  Mac

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPMacBinaryToLocal(IntPtr inSpec, ref IntPtr outSpec, ref uint macCreator, ref uint macTypeCode);

		/// <summary>
		/// As with the TLS callbacks, the caller must keep the delegate referenced while the
		/// toolkit can still invoke it.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPSetNotificationCallback(PGPNotificationHandlerDelegate proc, IntPtr userValue);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPEnableFIPSMode();

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGetSDKErrorState();

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPResetSDKErrorState();

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPRunSDKSelfTest(PGPsdkSelfTest whichTest);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPRunAllSDKSelfTests();
	}
}
