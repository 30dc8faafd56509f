using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// The native error-string lookup, plus two helpers that test a PGPError by comparing its
	/// integer value with zero.
	/// </summary>
	public class pgpErrors {
	/// <summary>
	/// theString is an unmanaged buffer of bufferSize bytes that receives the message text.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetErrorString", ExactSpelling=true)]
	public static extern PGPError PGPGetErrorString (
	 PGPError theError, 
	 uint bufferSize, 
	 IntPtr theString);

	public const int kPGPErrorRange =			1000;
	public const int kPGPPFLErrorBase =		-12000;		
	public const int kPGPPFLErrorRange =		500;

	/// <summary>
	/// Any nonzero value counts as an error, so 0 gives false. IsntPGPError below is its exact
	/// negation.
	/// </summary>
	public static bool IsPGPError(PGPError err) {
	    if (err != PGPError.kPGPError_NoErr) return true; 
	    else return false;
	}
	public static bool IsntPGPError(PGPError err) {
	    if (err == PGPError.kPGPError_NoErr) return true; 
	    else return false;
	}
	}
}
