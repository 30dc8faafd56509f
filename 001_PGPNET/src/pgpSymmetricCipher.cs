/*
 * Declares native calls for a symmetric cipher context: create it for an algorithm, read its key
 * and block sizes, key it, run encrypt or decrypt, and finally wipe and free it. Encrypt and
 * decrypt take no length, so buffer sizes come from the sizes call.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	public class pgpSymmetricCipher
	{
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPNewSymmetricCipherContext(IntPtr context, PGPCipherAlgorithm algorithm, ref IntPtr outRef);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPFreeSymmetricCipherContext(IntPtr symmetricCipherContext);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPCopySymmetricCipherContext(IntPtr symmetricCipherContext, ref IntPtr outRef);

		/// <summary>
		/// key carries no length, so the memory behind it must hold at least the keySize that
		/// PGPGetSymmetricCipherSizes reports.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPInitSymmetricCipher(IntPtr symmetricCipherContext, IntPtr key);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPWipeSymmetricCipher(IntPtr symmetricCipherContext);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPWashSymmetricCipher(IntPtr symmetricCipherContext, IntPtr buf, int len);

		/// <summary>
		/// No length is passed, so inPtr and outPtr must each cover the blockSize reported by
		/// PGPGetSymmetricCipherSizes, as for decrypt below.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPSymmetricCipherEncrypt(IntPtr symmetricCipherContext, IntPtr inPtr, IntPtr outPtr);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPSymmetricCipherDecrypt(IntPtr symmetricCipherContext, IntPtr inPtr, IntPtr outPtr);

		/// <summary>
		/// Both sizes come back through by-reference Int32 values; call this before allocating key
		/// or block buffers.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGetSymmetricCipherSizes(IntPtr symmetricCipherContext, ref Int32 keySize, ref Int32 blockSize);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPSymmetricCipherRollback(IntPtr symmetricCipherContext, Int32 size);
	}
}
