/*
 * Declares native calls that feed and inspect the process-wide random pool: keystroke, mouse and
 * system-state events add entropy, while the query calls report pool size, current entropy and the
 * required minimum.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	public class pgpRandomPool
	{
		 [DllImport("pgpsdk.dll")]
		public static extern PGPError PGPSetRandSeedFile(IntPtr randSeedFile);

		[DllImport("pgpsdk.dll")]
		public static extern UInt32 PGPGlobalRandomPoolAddKeystroke(Int32 pgpevent);

		[DllImport("pgpsdk.dll")]
		public static extern UInt32 PGPGlobalRandomPoolMouseMoved();

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGlobalRandomPoolAddSystemState();

		/// <summary>
		/// A Boolean return marshals from a four-byte Win32 BOOL by default, so any nonzero native
		/// result reads as true, here and for PGPGlobalRandomPoolHasMinimumEntropy.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern Boolean PGPGlobalRandomPoolHasIntelRNG();

		[DllImport("pgpsdk.dll")]
		public static extern UInt32 PGPGlobalRandomPoolGetEntropy();

		[DllImport("pgpsdk.dll")]
		public static extern UInt32 PGPGlobalRandomPoolGetSize();

		[DllImport("pgpsdk.dll")]
		public static extern UInt32 PGPGlobalRandomPoolGetMinimumEntropy();

		[DllImport("pgpsdk.dll")]
		public static extern Boolean PGPGlobalRandomPoolHasMinimumEntropy();
	}
}
