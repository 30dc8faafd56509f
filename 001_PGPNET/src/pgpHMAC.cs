using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points for keyed hashing. They follow the create, continue, finalize and
	/// reset pattern of pgpHash, but the secret is supplied when the context is created.
	/// </summary>
	public class pgpHMAC	{
	/// <summary>
	/// secret is unmanaged memory of secretLen bytes.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewHMACContext", ExactSpelling=true)]
	public static extern PGPError PGPNewHMACContext (
	 IntPtr context,
	 PGPHashAlgorithm algorithm,
	 IntPtr secret,
	 uint secretLen,
	 ref IntPtr outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPFreeHMACContext", ExactSpelling=true)]
	public static extern PGPError PGPFreeHMACContext (
	 IntPtr hmacContext);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPResetHMAC", ExactSpelling=true)]
	public static extern PGPError PGPResetHMAC (
	 IntPtr hmacContext);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPContinueHMAC", ExactSpelling=true)]
	public static extern PGPError PGPContinueHMAC (
	 IntPtr hmacContext,
	 IntPtr inPtr,
	 uint numBytes);

	/// <summary>
	/// No length is passed for hmacOut, so it must be large enough for the chosen algorithm's
	/// output.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPFinalizeHMAC", ExactSpelling=true)]
	public static extern PGPError PGPFinalizeHMAC (
	 IntPtr hmacContext,
	 IntPtr hmacOut);
	} 
}
