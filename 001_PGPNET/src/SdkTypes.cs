/*
 * Declares the toolkit types that the entry points, events and records of this namespace name but
 * no other file declares. Enums carry only the members that code in this solution names, and the
 * numbers the toolkit's headers give them are not in this code base, so they must be set from
 * those headers before a real toolkit is called. Structs and the notification callback are opaque
 * placeholders: no caller here reads their fields or builds them.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	public enum PGPKeyDBObjProperty
	{
		kPGPUserIDProperty_Name
	}

	public enum PGPMatchCriterion
	{
		kPGPMatchCriterion_SubString
	}

	public enum PGPOpenKeyDBFileOptions
	{
		kPGPOpenKeyDBFileOptions_Mutable
	}

	public enum PGPKeyDBObjType { }
	public enum PGPKeyOrdering { }
	public enum PGPKeyServerAccessType { }
	public enum PGPKeyServerKeySpace { }
	public enum PGPKeyServerProtocol { }
	public enum PGPLanguage { }
	public enum PGPLineEndType { }
	public enum PGPOutputFormat { }
	public enum PGPProxyServerType { }
	public enum PGPPublicKeyAlgorithm { }
	public enum PGPPublicKeyMessageFormat { }
	public enum PGPValidity { }
	public enum PGPberType { }
	public enum PGPikeAlert { }
	public enum PGPikeAuthMethod { }
	public enum PGPikeAuthStyle { }
	public enum PGPikeCipher { }
	public enum PGPikeEncapsulateMode { }
	public enum PGPikeGroupID { }
	public enum PGPikeHash { }

	[StructLayout(LayoutKind.Sequential)] public struct PGPVersion { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPKeyID { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPberElement { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPKeyServerMonitor { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPNewMemoryMgrStruct { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPPublicKeyAlgorithmInfo { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPSymmetricCipherInfo { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPTokenInfo { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPah { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPesp { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPexpiration { }
	[StructLayout(LayoutKind.Sequential)] public struct PGPikeAllowedAlgorithms { }

	/// <summary>
	/// Registered through PGPSetNotificationCallback, which hands userValue back on each call.
	/// </summary>
	public delegate PGPError PGPNotificationHandlerDelegate(IntPtr userValue);
}
