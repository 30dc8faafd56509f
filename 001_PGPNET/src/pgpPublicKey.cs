/*
 * Declares native calls for raw operations with a single key. A public-key context is created from
 * a key object and message format, sized with the operation-sizes call, used to encrypt or verify,
 * then released by its matching free call. Private-key contexts follow the same pattern for
 * decrypt and sign. Every buffer travels as a raw pointer with a separate length, so the caller
 * allocates and keeps that memory.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	public class pgpPublicKey
	{
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPNewPublicKeyContext(IntPtr publicKeyDBObjRef,PGPPublicKeyMessageFormat messageFormat, ref IntPtr outRef);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPFreePublicKeyContext(IntPtr keyContext);

		/// <summary>
		/// Call this before encrypting or verifying; the three maxima returned by reference are
		/// what the caller sizes outPtr and signature buffers from.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGetPublicKeyOperationSizes(IntPtr keyContext, ref UInt32 maxDecryptedBufferSize, ref UInt32 maxEncryptedBufferSize, ref UInt32 maxSignatureSize);

		/// <summary>
		/// outSize is passed by reference; after the call it holds the length the native side
		/// reports, which can be below the maximum.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPPublicKeyEncrypt(IntPtr keyContext, IntPtr inPtr, UInt32 inSize, IntPtr outPtr, ref UInt32 outSize);

		/// <summary>
		/// Verifies against a hash context holding the digest, while PGPPublicKeyVerifyRaw below
		/// takes the signed bytes themselves.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPPublicKeyVerifySignature(IntPtr keyContext, IntPtr hashContext, IntPtr signature, UInt32 signatureSize);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPPublicKeyVerifyRaw(IntPtr keyContext, IntPtr signedData, UInt32 signedDataSize, IntPtr signature, UInt32 signatureSize);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPFreePrivateKeyContext(IntPtr keyContext);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPGetPrivateKeyOperationSizes(IntPtr keyContext, ref UInt32 maxDecryptedBufferSize, ref UInt32 maxEncryptedBufferSize, ref UInt32 maxSignatureSize);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPPrivateKeyDecrypt(IntPtr keyContext, IntPtr inPtr, UInt32 inSize, IntPtr outPtr, ref UInt32 outSize);

		/// <summary>
		/// signatureSize is by reference so the produced length comes back; the buffer behind
		/// signature is sized from the maxSignatureSize reported by PGPGetPrivateKeyOperationSizes.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPPrivateKeySign(IntPtr keyContext, IntPtr hashContext, IntPtr signature, ref UInt32 signatureSize);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPPrivateKeySignRaw(IntPtr keyContext, IntPtr signedData, UInt32 signedDataSize, IntPtr signature, ref UInt32 signatureSize);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPDiscreteLogExponentBits(UInt32 modulusBits, ref UInt32 exponentBits);

		/// <summary>
		/// P, Q, G, Y, the signature and the hash each pass as an address plus byte length, and
		/// only the first argument is a context.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPDSAKeyVerifyRaw(IntPtr context,IntPtr P, UInt32 PLen, IntPtr Q, UInt32 QLen, IntPtr G,
					UInt32 GLen, IntPtr Y, UInt32 YLen, IntPtr sig, UInt32 sigLen, IntPtr hash, UInt32 hashLen);


	}
}
