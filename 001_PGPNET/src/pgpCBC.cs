using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points for cipher-block chaining on top of an existing symmetric cipher
	/// context. A CBC context is made from that cipher handle and keyed with PGPInitCBC. It then
	/// runs PGPCBCEncrypt and PGPCBCDecrypt over unmanaged buffers, and PGPFreeCBCContext releases
	/// it.
	/// </summary>
	public class pgpCBC {
	
	[DllImport("pgpsdk.dll", EntryPoint="PGPNewCBCContext", ExactSpelling=true)]
	public static extern PGPError PGPNewCBCContext (
	 IntPtr symmetricCipherContext,
	 ref IntPtr cbcContext);
	
	[DllImport("pgpsdk.dll", EntryPoint="PGPFreeCBCContext", ExactSpelling=true)]
	public static extern PGPError PGPFreeCBCContext (
	 IntPtr cbcContext);
	
	[DllImport("pgpsdk.dll", EntryPoint="PGPCopyCBCContext", ExactSpelling=true)]
	public static extern PGPError PGPCopyCBCContext (
	 IntPtr cbcContext,
	 ref IntPtr outCbcContext);
	
	/// <summary>
	/// key and initializationVector are raw pointers with no lengths passed, so their buffers must
	/// match the sizes the underlying cipher expects.
	/// </summary>
	[DllImport("pgpsdk.dll", EntryPoint="PGPInitCBC", ExactSpelling=true)]
	public static extern PGPError PGPInitCBC (
	 IntPtr cbcContext,
	 IntPtr key,
	 IntPtr initializationVector);
	
	/// <summary>
	/// No output size is passed, so outPtr must have room for at least bytesIn bytes.
	/// </summary>
	[DllImport("pgpsdk.dll", EntryPoint="PGPCBCEncrypt", ExactSpelling=true)]
	public static extern PGPError PGPCBCEncrypt (
	 IntPtr cbcContext,
	 IntPtr inPtr,
	 uint bytesIn,
	 IntPtr outPtr);
	
	[DllImport("pgpsdk.dll", EntryPoint="PGPCBCDecrypt", ExactSpelling=true)]
	public static extern PGPError PGPCBCDecrypt (
	 IntPtr cbcContext,
	 IntPtr inPtr,
	 uint bytesIn,
	 IntPtr outPtr);

	/// <summary>
	/// The cipher handle comes back through outRef.
	/// </summary>
	[DllImport("pgpsdk.dll", EntryPoint="PGPCBCGetSymmetricCipher", ExactSpelling=true)]
	public static extern PGPError PGPCBCGetSymmetricCipher (
	 IntPtr cbcContext,
	 ref IntPtr outRef);

	}
}
