/*
 * P/Invoke entry points into pgpsdknl.dll for building and walking BER-encoded elements. An
 * element is created against a context with PGPNewBERElement and filled with PGPberSetData or
 * PGPberAppend. It is then walked by moving its index with the Next, Skip, Rewind and SetIndex
 * calls and inspected with Peek, GetIndex and GetLength. PGPFreeBERElement releases it, and every
 * call returns a PGPError to test with pgpErrors.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	
	public class pgpBER {
	/// <summary>
	/// The new element comes back through the ref int, but every later call takes a ref
	/// PGPberElement, so the caller has to carry the element between these two forms.
	/// </summary>
	[DllImport ("pgpsdknl.dll", EntryPoint="PGPNewBERElement", ExactSpelling=true)]
	public static extern PGPError PGPNewBERElement (
	 int context, ref int ber);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPFreeBERElement", ExactSpelling=true)]
	public static extern PGPError PGPFreeBERElement (
	 ref PGPberElement ber);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberAppend", ExactSpelling=true)]
	public static extern PGPError PGPberAppend (
	 ref PGPberElement ber, 
	 int s);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberGetEncoding", ExactSpelling=true)]
	public static extern PGPError PGPberGetEncoding (
	 ref PGPberElement ber,
	 ref int encoding);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberRead", ExactSpelling=true)]
	public static extern PGPError PGPberRead (
	 ref PGPberElement ber,
	 int fmt);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberGetLength", ExactSpelling=true)]
	public static extern PGPError PGPberGetLength (ref PGPberElement ber,
	 ref uint length);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberRewind", ExactSpelling=true)]
	public static extern PGPError PGPberRewind (
	 ref PGPberElement ber);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberNextPrimitive", ExactSpelling=true)]
	public static extern PGPError PGPberNextPrimitive (
	 ref PGPberElement ber);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberNextConstructed", ExactSpelling=true)]
	public static extern PGPError PGPberNextConstructed (
	 ref PGPberElement ber);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberNext", ExactSpelling=true)]
	public static extern PGPError PGPberNext (
	 ref PGPberElement ber);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberSkip", ExactSpelling=true)]
	public static extern PGPError PGPberSkip (
	 ref PGPberElement ber);

	/// <summary>
	/// Fills tag and len through the two ref parameters, so their values are only meaningful after
	/// the call returns without error.
	/// </summary>
	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberPeek", ExactSpelling=true)]
	public static extern PGPError PGPberPeek (
	 ref PGPberElement ber, 
	 ref PGPberType tag, 
	 ref uint len);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberGetIndex", ExactSpelling=true)]
	public static extern PGPError PGPberGetIndex (
	 ref PGPberElement ber,
	 ref uint index);

	/// <summary>
	/// Takes the index by value, while PGPberGetIndex returns it through ref, so a position read
	/// there can be passed straight back here.
	/// </summary>
	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberSetIndex", ExactSpelling=true)]
	public static extern PGPError PGPberSetIndex (
	 ref PGPberElement ber,
	 uint index);

	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberReadResponse", ExactSpelling=true)]
	public static extern PGPError PGPberReadResponse (
	 ref PGPberElement ber,
	 uint sock);

	/// <summary>
	/// data is raw unmanaged memory of size bytes, so a managed array must be pinned or copied out,
	/// and it must stay valid for the whole call.
	/// </summary>
	[DllImport ("pgpsdknl.dll", EntryPoint="PGPberSetData", ExactSpelling=true)]
	public static extern PGPError PGPberSetData (
	 ref PGPberElement ber,
	 IntPtr data, uint size);

	}
}
