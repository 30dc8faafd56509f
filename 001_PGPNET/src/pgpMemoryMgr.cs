/*
 * Declares static Platform Invoke entry points into pgpsdk.dll for creating memory managers and
 * for allocating, resizing and freeing native blocks through them. A manager handle comes back
 * through a ref IntPtr and is passed as mgr to the allocation calls. The garbage collector never
 * tracks these blocks, so only native calls such as PGPFreeData release them.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	// pgpMemoryMgr class
	public class pgpMemoryMgr
	{
		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPNewMemoryMgr(UInt32 reserved, ref IntPtr newMemoryMgr);

		/// <summary>
		/// The struct goes by ref, so its managed layout must match the native one.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPNewMemoryMgrCustom(
		        ref PGPNewMemoryMgrStruct custom, ref IntPtr newMemoryMgr);

		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPFreeMemoryMgr(IntPtr mgr);

		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPGetMemoryMgrCustomValue(IntPtr mgr, ref IntPtr customValue);

		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPSetMemoryMgrCustomValue(IntPtr mgr, IntPtr customValue);

		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPValidateMemoryMgr(IntPtr mgr);

		/// <summary>
		/// requestSize is UInt32, so one request cannot exceed 4,294,967,295 bytes.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		static public extern IntPtr PGPNewData(IntPtr mgr, UInt32 requestSize, UInt32 flags);

		[DllImport("pgpsdk.dll")]
		static public extern IntPtr PGPNewSecureData(IntPtr mgr, UInt32 requestSize, UInt32 flags);

		/// <summary>
		/// Because allocation is ref, native code can replace the pointer, so use the variable's
		/// new value afterwards rather than an older copy.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPReallocData(IntPtr mgr, ref IntPtr allocation,
		        UInt32 newAllocationSize, UInt32 flags);

		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPFreeData(IntPtr allocation);

		[DllImport("pgpsdk.dll")]
		static public extern UInt32 PGPGetMemoryMgrDataInfo(IntPtr allocation);

		/* Returns the current default memory manager. */
		[DllImport("pgpsdk.dll")]
		static public extern IntPtr PGPGetDefaultMemoryMgr();

		/* Sets a new default memory manager. */
		[DllImport("pgpsdk.dll")]
		static public extern PGPError PGPSetDefaultMemoryMgr(IntPtr memoryMgr);
	};
};
