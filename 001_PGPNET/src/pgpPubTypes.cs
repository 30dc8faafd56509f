/*
 * Defines the numeric trust levels for keys and user IDs, each family paired with a mask that
 * isolates its field within a larger trust word.
 */
using System;

namespace PGPNET
{
	#region Public Type constants

	#region UserID/Key Trust
	public class pgpPubTypes
	{
		/// <summary>
		/// Key trust occupies the low three bits; values 3 and 4 are unused, and Ultimate equals
		/// the mask. Example: 0x0D &amp; kPGPKeyTrust_Mask gives 5, Marginal.
		/// </summary>
		public const UInt32 kPGPKeyTrust_Mask = 0x00000007U;	/* mask for key trust */
		public const UInt32 kPGPKeyTrust_Undefined = 0x00000000U;	/* not defined */
		public const UInt32 kPGPKeyTrust_Unknown = 0x00000001U;	/* unknown */
		public const UInt32 kPGPKeyTrust_Never = 0x00000002U;	/* key revoked or expired */
		public const UInt32 kPGPKeyTrust_Marginal = 0x00000005U;	/* marginally trusted key */
		public const UInt32 kPGPKeyTrust_Complete = 0x00000006U;	/* fully trusted key */
		public const UInt32 kPGPKeyTrust_Ultimate = 0x00000007U;	/* ultimately trusted key */

		/// <summary>
		/// User ID trust occupies the low two bits, and all four possible values are defined.
		/// </summary>
		public const UInt32 kPGPUserIDTrust_Mask = 0x00000003U;	/* mask for user ID trust */
		public const UInt32 kPGPUserIDTrust_Unknown = 0x00000000U;	/* unknown */
		public const UInt32 kPGPUserIDTrust_Untrusted = 0x00000001U;	/* not marginally not fully trusted */
		public const UInt32 kPGPUserIDTrust_Marginal = 0x00000002U;	/* marginally trusted key */
		public const UInt32 kPGPUserIDTrust_Complete = 0x00000003U;	/*	fully trusted key */
	}
	#endregion

	#endregion
}
