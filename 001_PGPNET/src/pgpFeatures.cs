using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points that ask the native library which algorithms it supports. The pattern
	/// is to get a total from a Count call, then step theIndex over that total in the matching
	/// GetIndexed call. Each GetIndexed call fills one info struct passed by ref.
	/// </summary>
	public class pgpFeatures {
	/// <summary>
	/// flags is filled through ref with the bits for the chosen selector.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetFeatureFlags", ExactSpelling=true)]
	public static extern PGPError PGPGetFeatureFlags (
	 PGPFeatureSelector selector, 
	 ref uint flags);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCountPublicKeyAlgorithms", ExactSpelling=true)]
	public static extern PGPError PGPCountPublicKeyAlgorithms (
	 ref uint numPKAlgs);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetIndexedPublicKeyAlgorithmInfo", ExactSpelling=true)]
	public static extern PGPError PGPGetIndexedPublicKeyAlgorithmInfo (
	 uint theIndex, 
	 ref PGPPublicKeyAlgorithmInfo info);

	/// <summary>
	/// Its parameter is named numPKAlgs as in the public-key count, but it receives the cipher
	/// count used with PGPGetIndexedSymmetricCipherInfo.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCountSymmetricCiphers", ExactSpelling=true)]
	public static extern PGPError PGPCountSymmetricCiphers (
	 ref uint numPKAlgs);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetIndexedSymmetricCipherInfo", ExactSpelling=true)]
	public static extern PGPError PGPGetIndexedSymmetricCipherInfo (
	 uint theIndex, 
	 ref PGPSymmetricCipherInfo info);
	}
}
