using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	
	/// <summary>
	/// P/Invoke entry points into pgpsdk.dll for arbitrary-precision integer arithmetic. Each
	/// number is an opaque IntPtr handle obtained through PGPNewBigNum or PGPCopyBigNum and
	/// released with PGPFreeBigNum. Most operations write into a dest handle the caller already
	/// holds rather than returning a new one. Bytes move between numbers and unmanaged buffers
	/// through the Extract and Insert calls. Methods ending in Q take a 16-bit ushort as the small
	/// operand.
	/// </summary>
	public class pgpBigNum {
	/// <summary>
	/// secure is marshalled as a 4-byte Win32 BOOL by default, and the new handle arrives in newBN,
	/// which is later passed to PGPFreeBigNum.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewBigNum", ExactSpelling=true)]
	public static extern PGPError PGPNewBigNum (
	 IntPtr context,
	 bool secure, 
	 ref IntPtr newBN);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPFreeBigNum", ExactSpelling=true)]
	public static extern PGPError PGPFreeBigNum (
	 IntPtr bn);

	/// <summary>
	/// Returns a handle through ref dest. By contrast, PGPAssignBigNum below takes dest by value,
	/// so its dest must already be a live handle.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCopyBigNum", ExactSpelling=true)]
	public static extern PGPError PGPCopyBigNum (
	 IntPtr src, 
	 ref IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPAssignBigNum", ExactSpelling=true)]
	public static extern PGPError PGPAssignBigNum (
	 IntPtr src, 
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPSwapBigNum", ExactSpelling=true)]
	public static extern PGPError PGPSwapBigNum (
	 IntPtr a, 
	 IntPtr b);

	/// <summary>
	/// dest must point to unmanaged memory of at least len bytes. lsbyte and len are uint, so a
	/// negative int needs an explicit cast that wraps, for example (uint)(-1) is 4294967295.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumExtractBigEndianBytes", ExactSpelling=true)]
	public static extern PGPError PGPBigNumExtractBigEndianBytes (
	 IntPtr bn, 
	 IntPtr dest, 
	 uint lsbyte, 
	 uint len);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumInsertBigEndianBytes", ExactSpelling=true)]
	public static extern PGPError PGPBigNumInsertBigEndianBytes (
	 IntPtr bn, 
	 IntPtr src, 
	 uint lsbyte, 
	 uint len);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumExtractLittleEndianBytes", ExactSpelling=true)]
	public static extern PGPError PGPBigNumExtractLittleEndianBytes (
	 IntPtr bn,
	 IntPtr dest, 
	 uint lsbyte, 
	 uint len);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumInsertLittleEndianBytes", ExactSpelling=true)]
	public static extern PGPError PGPBigNumInsertLittleEndianBytes (
	 IntPtr bn, 
	 IntPtr src, 
	 uint lsbyte, 
	 uint len);

	/// <summary>
	/// Returns its value directly instead of a PGPError, so there is no error code to check with
	/// IsPGPError.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumGetLSWord", ExactSpelling=true)]
	public static extern ushort PGPBigNumGetLSWord (
	 IntPtr bn);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumGetSignificantBits", ExactSpelling=true)]
	public static extern uint PGPBigNumGetSignificantBits (
	 IntPtr bn);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumAdd", ExactSpelling=true)]
	public static extern PGPError PGPBigNumAdd (
	 IntPtr lhs, 
	 IntPtr rhs, 
	 IntPtr dest);

	/// <summary>
	/// underflow is passed by ref as a 4-byte BOOL and written by the native side, so it must be
	/// read after the call.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumSubtract", ExactSpelling=true)]
	public static extern PGPError PGPBigNumSubtract (
	 IntPtr lhs, 
	 IntPtr rhs,
	 IntPtr dest,
	 ref bool underflow);

	/// <summary>
	/// Returns a plain int comparison result, not a PGPError. sm is ushort, so an int such as 70000
	/// needs an explicit cast, and unchecked it wraps to 4464.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumCompareQ", ExactSpelling=true)]
	public static extern int PGPBigNumCompareQ (
	 IntPtr bn, 
	 ushort sm);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumSetQ", ExactSpelling=true)]
	public static extern PGPError PGPBigNumSetQ (
	 IntPtr dest, 
	 ushort sm);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumAddQ", ExactSpelling=true)]
	public static extern PGPError PGPBigNumAddQ (
	 IntPtr bn, 
	 ushort sm,
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumSubtractQ", ExactSpelling=true)]
	public static extern PGPError PGPBigNumSubtractQ (
	 IntPtr bn,
	 ushort sm, 
	 IntPtr dest, 
	 ref bool underflow);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumCompare", ExactSpelling=true)]
	public static extern int PGPBigNumCompare (
	 IntPtr lhs, 
	 IntPtr rhs);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumSquare", ExactSpelling=true)]
	public static extern PGPError PGPBigNumSquare (
	 IntPtr src, 
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumMultiply", ExactSpelling=true)]
	public static extern PGPError PGPBigNumMultiply (
	 IntPtr lhs, 
	 IntPtr rhs, 
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumMultiplyQ", ExactSpelling=true)]
	public static extern PGPError PGPBigNumMultiplyQ (
	 IntPtr lhs, 
	 ushort sm, 
	 IntPtr dest);

	/// <summary>
	/// quotient and remainder are two separate existing handles that both receive output.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumDivide", ExactSpelling=true)]
	public static extern PGPError PGPBigNumDivide (
	 IntPtr numerator, 
	 IntPtr denominator,
	 IntPtr quotient, 
	 IntPtr remainder);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumMod", ExactSpelling=true)]
	public static extern PGPError PGPBigNumMod (
	 IntPtr numerator, 
	 IntPtr denominator,
	 IntPtr dest);

	/// <summary>
	/// Returns the ushort remainder directly, so failure cannot be reported through a PGPError
	/// here.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumModQ", ExactSpelling=true)]
	public static extern ushort PGPBigNumModQ (
	 IntPtr numerator, 
	 ushort denominator);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumExpMod", ExactSpelling=true)]
	public static extern PGPError PGPBigNumExpMod (
	 IntPtr n,
	 IntPtr exponent, 
	 IntPtr mod, 
	 IntPtr dest);

	/// <summary>
	/// Takes two bases with their own exponents and one shared modulus, writing a single result
	/// into dest.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumDoubleExpMod", ExactSpelling=true)]
	public static extern PGPError PGPBigNumDoubleExpMod (
	 IntPtr n1,
	 IntPtr exponent1,
	 IntPtr n2,
	 IntPtr exponent2,
	 IntPtr mod,
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumTwoExpMod", ExactSpelling=true)]
	public static extern PGPError PGPBigNumTwoExpMod (
	 IntPtr exponent, 
	 IntPtr mod, 
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumGCD", ExactSpelling=true)]
	public static extern PGPError PGPBigNumGCD (
	 IntPtr a, 
	 IntPtr b, 
	 IntPtr dest);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumInv", ExactSpelling=true)]
	public static extern PGPError PGPBigNumInv (
	 IntPtr src, 
	 IntPtr mod, 
	 IntPtr dest);

	/// <summary>
	/// Shifts operate in place on dest, and there is no separate source handle.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumLeftShift", ExactSpelling=true)]
	public static extern PGPError PGPBigNumLeftShift (
	 IntPtr dest, 
	 uint amt);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumRightShift", ExactSpelling=true)]
	public static extern PGPError PGPBigNumRightShift (
	 IntPtr dest, 
	 uint amt);

	/// <summary>
	/// Also returns a ushort rather than a PGPError, and changes dest in place.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPBigNumMakeOdd", ExactSpelling=true)]
	public static extern ushort PGPBigNumMakeOdd (
	 IntPtr dest);
	
	}
}
