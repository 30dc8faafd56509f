using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points for cipher-feedback mode, with context handles passed as int rather
	/// than IntPtr. A context is created with an interleave factor, keyed by PGPInitCFB, used to
	/// encrypt or decrypt unmanaged buffers, and freed with PGPFreeCFBContext. PGPCFBSync and the
	/// GetRandom, RandomCycle and RandomWash calls act on the same context's running state.
	/// </summary>
	public class pgpCFB {
	/// <summary>
	/// interleaveFactor is a ushort, so values above 65535 need an explicit cast that truncates.
	/// The new handle arrives through outRef.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewCFBContext", ExactSpelling=true)]
	public static extern PGPError PGPNewCFBContext (
	 int context,
	 ushort interleaveFactor, 
	 ref int outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPFreeCFBContext", ExactSpelling=true)]
	public static extern PGPError PGPFreeCFBContext (
	 int context);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCopyCFBContext", ExactSpelling=true)]
	public static extern PGPError PGPCopyCFBContext (
	 int context,
	 ref int outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPInitCFB", ExactSpelling=true)]
	public static extern PGPError PGPInitCFB (
	 int context, 
	 IntPtr key, 
	 IntPtr initializationVector);

	/// <summary>
	/// bytesIn is a signed int here, unlike the uint length in pgpCBC, and outPtr has no size
	/// argument.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBEncrypt", ExactSpelling=true)]
	public static extern PGPError PGPCFBEncrypt (
	 int context, 
	 IntPtr inPtr, 
	 int bytesIn,
	 IntPtr outPtr);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBDecrypt", ExactSpelling=true)]
	public static extern PGPError PGPCFBDecrypt (
	 int context,
	 IntPtr inPtr, 
	 int bytesIn, 
	 IntPtr outPtr);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBGetSymmetricCipher", ExactSpelling=true)]
	public static extern PGPError PGPCFBGetSymmetricCipher (
	 int context, 
	 ref int outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBSync", ExactSpelling=true)]
	public static extern PGPError PGPCFBSync (
	 int context);

	/// <summary>
	/// The caller should use outCount, not requestCount, to know how many bytes of outPtr were
	/// filled.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBGetRandom", ExactSpelling=true)]
	public static extern PGPError PGPCFBGetRandom (
	 int context,
	 int requestCount, 
	 IntPtr outPtr,
	 ref int outCount);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBRandomCycle", ExactSpelling=true)]
	public static extern PGPError PGPCFBRandomCycle (
	 int context,
	 IntPtr salt);

	/// <summary>
	/// inPtr points to size bytes of unmanaged input that is fed into the context's state.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCFBRandomWash", ExactSpelling=true)]
	public static extern PGPError PGPCFBRandomWash (
	 int context, 
	 IntPtr inPtr, 
	 int size);
	}
}
