using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points for incremental hashing. A hash context is created for one
	/// PGPHashAlgorithm and fed any number of byte ranges with PGPContinueHash. PGPFinalizeHash
	/// then writes the digest into a buffer at least as large as PGPGetHashSize reports.
	/// PGPResetHash makes the context reusable, and PGPCopyHashContext duplicates its current state
	/// into a new handle.
	/// </summary>
	public class pgpHash
	{
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewHashContext", ExactSpelling=true)]
	public static extern PGPError PGPNewHashContext (
	 IntPtr context,
	 PGPHashAlgorithm algorithm,
	 ref IntPtr outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPFreeHashContext", ExactSpelling=true)]
	public static extern PGPError PGPFreeHashContext (
	 IntPtr hashContext);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCopyHashContext", ExactSpelling=true)]
	public static extern PGPError PGPCopyHashContext (
	 IntPtr hashContext,
	 ref IntPtr outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPResetHash", ExactSpelling=true)]
	public static extern PGPError PGPResetHash (
	 IntPtr hashContext);

	/// <summary>
	/// inPtr points to numBytes of unmanaged data, and the call may be repeated to hash input in
	/// pieces.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPContinueHash", ExactSpelling=true)]
	public static extern PGPError PGPContinueHash (
	 IntPtr hashContext,
	 IntPtr inPtr,
	 uint numBytes);

	/// <summary>
	/// No length is passed for hashOut, so size it with PGPGetHashSize before calling.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPFinalizeHash", ExactSpelling=true)]
	public static extern PGPError PGPFinalizeHash (
	 IntPtr hashContext,
	 IntPtr hashOut);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetHashSize", ExactSpelling=true)]
	public static extern PGPError PGPGetHashSize (
	 IntPtr hashContext,
	 ref uint hashSize);
	}
}
