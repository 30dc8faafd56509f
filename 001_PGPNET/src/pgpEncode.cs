using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points that run encode and decode jobs on a context. PGPEncode takes exactly
	/// four opaque option pointers and PGPDecode takes one. PGPAddJobOptions attaches a further
	/// option to a job handle.
	/// </summary>
	public class pgpEncode {
	[DllImport ("pgpsdk.dll", EntryPoint="PGPEncode", ExactSpelling=true)]
	public static extern PGPError PGPEncode (
	 IntPtr context, 
	 IntPtr firstOption, 
	 IntPtr secondOption, 
	 IntPtr thirdOption,
	 IntPtr fourthOption);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPDecode", ExactSpelling=true)]
	public static extern PGPError PGPDecode (
	 IntPtr context,
	 IntPtr firstOption);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPAddJobOptions", ExactSpelling=true)]
	public static extern PGPError PGPAddJobOptions (
	 IntPtr job, 
	 IntPtr firstOption);
	}
}
