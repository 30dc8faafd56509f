/*
 * Declares the native entry points that build option lists for the toolkit's encode, decode, key
 * generation and export calls, plus the enums and struct those options take. Each PGPO function
 * takes the context handle and returns an opaque option handle as an IntPtr instead of a PGPError,
 * so no error code comes back from building a single option. Only the three list functions return
 * PGPError; they hand lists back through a ref IntPtr, and the caller owns those lists until they
 * are freed. Strings, Booleans, delegates and by-reference values are converted by the default
 * P/Invoke marshaller at the moment of each call, while raw IntPtr buffers pass through untouched.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	#region Option Types

	/// <summary>
	/// Holds only static extern declarations and no instance state, so every call goes straight to
	/// pgpsdk.dll and the caller owns every handle passed in or returned.
	/// </summary>
	public class pgpOptionList
	{
		/// <summary>
		/// The new list arrives through outList; check the returned PGPError before using it, and
		/// release it with PGPFreeOptionList.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPNewOptionList(IntPtr context, ref IntPtr outList);

		/// <summary>
		/// Returns a list handle through outList that, like one from PGPNewOptionList, is released
		/// with PGPFreeOptionList, separately from the source list.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPCopyOptionList(IntPtr optionList, ref IntPtr outList);

		[DllImport("pgpsdk.dll")]
		public static extern PGPError PGPFreeOptionList(IntPtr optionList);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOLastOption(IntPtr context);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPONullOption(IntPtr context);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOInputFile(IntPtr context, IntPtr fileRef);

		/// <summary>
		/// buffer is a raw address, so the marshaller neither copies nor pins anything; the caller
		/// keeps that memory valid and unmoved for as long as the option may be used.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOInputBuffer(IntPtr context, IntPtr buffer, UInt32 bufferSize);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOutputFile(IntPtr context, IntPtr fileRef);

		/// <summary>
		/// outputDataLength is passed by reference so the native side can report how many bytes it
		/// placed in buffer, which holds at most bufferSize bytes.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOutputBuffer(IntPtr context, IntPtr buffer, UInt32 bufferSize, ref UInt32 outputDataLength);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOutputDirectory(IntPtr context, IntPtr fileRef);

		/// <summary>
		/// The native side supplies the output memory: its address comes back through buffer and
		/// its length through actualBufferSize, bounded by maximumBufferSize.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAllocatedOutputBuffer(IntPtr context, ref IntPtr buffer, UInt32 maximumBufferSize, ref UInt32 actualBufferSize);

		/// <summary>
		/// Boolean parameters here and in every other option marshal by default as a four-byte
		/// Win32 BOOL, false as zero and true as nonzero.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAppendOutput(IntPtr context, Boolean appendOutput);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPODiscardOutput(IntPtr context, Boolean discardOutput);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAllocatedOutputKeyContainer(IntPtr context, ref IntPtr keyContName, UInt32 maximumKeyContNameSize, ref UInt32 actualKeyContNameSize);

		/// <summary>
		/// Adds a single key object as a recipient; PGPOEncryptToKeySet below takes a whole key set
		/// instead.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOEncryptToKeyDBObj(IntPtr context, IntPtr keyDBObjRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOEncryptToKeySet(IntPtr context, IntPtr keySetRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOIntegrityProtection(IntPtr context, Boolean integrity);

		/// <summary>
		/// The string is converted to a null-terminated ANSI copy, while passphraseLength passes
		/// unchanged, so it has to count the converted bytes; for plain ASCII text both counts
		/// agree, "secret" being 6 either way.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPassphraseBuffer(IntPtr context, string passphrase, UInt32 passphraseLength);

		/// <summary>
		/// Unlike PGPOPassphraseBuffer, no length is given here, so the extent comes from the
		/// terminator of the ANSI copy.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPassphrase(IntPtr context, string passphrase);

		/// <summary>
		/// A passkey is raw bytes behind an IntPtr with an explicit length, so no string conversion
		/// happens and the caller keeps that memory valid.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPasskeyBuffer(IntPtr context, IntPtr passkey, UInt32 passkeyLength);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOCachePassphrase(IntPtr context, UInt32 timeOutSeconds, Boolean globalCache);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSessionKey(IntPtr context, IntPtr sessionKey, UInt32 sessionKeyLength);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSignedHash(IntPtr context, IntPtr hash, UInt32 hashSize);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAllowBareESKs(IntPtr context, Boolean allowBareESKs);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAskUserForEntropy(IntPtr context, Boolean askUserForEntropy);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPORawPGPInput(IntPtr context, Boolean rawPGPInput);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOCompression(IntPtr context, Boolean compression);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOLocalEncoding(IntPtr context, UInt32 localEncode);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOutputLineEndType(IntPtr context, PGPLineEndType lineEnd);

		/// <summary>
		/// mimeBodyOffset is a by-reference UInt32 through which the native side reports an offset,
		/// and mimeSeparator travels as an ANSI string copy.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPGPMIMEEncoding(IntPtr context, Boolean mimeEncoding, ref UInt32 mimeBodyOffset, string mimeSeparator);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOmitMIMEVersion(IntPtr context, Boolean omitVersion);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOX509Encoding(IntPtr context, Boolean x509Encoding);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOCipherAlgorithm(IntPtr context, PGPCipherAlgorithm algorithm);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOHashAlgorithm(IntPtr context, PGPHashAlgorithm algorithm);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOCompressionAlgorithm(IntPtr context, PGPCompressionAlgorithm algorithm);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOFailBelowValidity(IntPtr context, PGPValidity minValidity);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOWarnBelowValidity(IntPtr context, PGPValidity minValidity);

		/// <summary>
		/// The delegate is marshalled to a native function pointer that does not keep the managed
		/// delegate alive, so the caller must hold a reference to it for as long as events may be
		/// delivered; eventHandlerData is passed back untouched.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOEventHandler(IntPtr context, PGPEventHandlerProcDelegate eventHandler, IntPtr eventHandlerData);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSendNullEvents(IntPtr context, UInt32 approxInterval);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOArmorOutput(IntPtr context, Boolean armorOutput);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPODataIsASCII(IntPtr context, Boolean dataIsASCII);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOClearSign(IntPtr context, Boolean clearSign);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOForYourEyesOnly(IntPtr context, Boolean forYourEyesOnly);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyDBRef(IntPtr context, IntPtr keydbRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExportKeySet(IntPtr context, IntPtr keysetRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExportKeyDBObj(IntPtr context, IntPtr keyDBObjRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOImportKeysTo(IntPtr context, IntPtr keydbRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSendEventIfKeyFound(IntPtr context, Boolean sendEventIfKeyFound);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPassThroughIfUnrecognized(IntPtr context, Boolean passThroughIfUnrecognized);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPassThroughClearSigned(IntPtr context, Boolean passThroughClearSigned);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPassThroughKeys(IntPtr context, Boolean passThroughKeys);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPORecursivelyDecode(IntPtr context, Boolean recurse);

		/// <summary>
		/// No range check happens on the managed side; pubKeyAlg and bits go straight through to
		/// the native call.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyGenParams(IntPtr context, PGPPublicKeyAlgorithm pubKeyAlg, UInt32 bits);

		/// <summary>
		/// Unlike the string-typed options, the name is a raw pointer with an explicit length, so
		/// the caller chooses the byte encoding and owns that memory.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyGenName(IntPtr context, IntPtr name, UInt32 nameLength);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOCreationDate(IntPtr context, UInt32 creationDate);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExpiration(IntPtr context, UInt32 expirationDays);

		/// <summary>
		/// arkClass is a single Byte passed by value alongside the key set handle.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAdditionalRecipientRequestKeySet(IntPtr context, IntPtr arKeySetRef, Byte arkClass);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPORevocationKeySet(IntPtr context, IntPtr raKeySetRef);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyGenMasterKey(IntPtr context, IntPtr masterKeyDBObjRef);

		/// <summary>
		/// numAlgs tells the native side how many consecutive values to read starting at prefAlg;
		/// for an array of three algorithms, pass ref algs[0] with numAlgs set to 3.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPreferredAlgorithms(IntPtr context, ref PGPCipherAlgorithm prefAlg, UInt32 numAlgs);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPreferredKeyServer(IntPtr context, string server);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyFeatures(IntPtr context, UInt32 features);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyFlags(IntPtr context, UInt32 flags);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyServerPreferences(IntPtr context, UInt32 preferences);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyGenFast(IntPtr context, Boolean fastGen);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyGenOnToken(IntPtr context, UInt32 tokenID);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOutputToken(IntPtr context, UInt32 token);

		/// <summary>
		/// The container name is a raw pointer with an explicit size, not a marshalled string.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyContainer(IntPtr context, IntPtr keyContainerName, UInt32 keyContainerNameSize);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOKeyGenUseExistingEntropy(IntPtr context, Boolean useExistingEntropy);

		/// <summary>
		/// Same layout rule as PGPOPreferredAlgorithms: numAlgs consecutive compression values
		/// starting at prefAlg.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOPreferredCompressionAlgorithms(IntPtr context, ref PGPCompressionAlgorithm prefAlg, UInt32 numAlgs);

		/// <summary>
		/// The marshaller's ANSI copy of the string exists only for the duration of this call,
		/// which holds for each string option that follows.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOCommentString(IntPtr context, string comment);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOVersionString(IntPtr context, string version);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOFileNameString(IntPtr context, string fileName);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSigRegularExpression(IntPtr context, string regularExpression);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExportPrivateKeys(IntPtr context, Boolean exportKeys);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExportPrivateSubkeys(IntPtr context, Boolean exportSubkeys);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExportFormat(IntPtr context, PGPExportFormat exportFormat);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOExportable(IntPtr context, Boolean exportable);

		/// <summary>
		/// trustLevel and trustValue are two separate UInt32 values passed by value.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSigTrust(IntPtr context, UInt32 trustLevel, UInt32 trustValue);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOInputFormat(IntPtr context, PGPInputFormat inputFormat);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOOutputFormat(IntPtr context, PGPOutputFormat outputFormat);

		/// <summary>
		/// attributeValueCount gives how many consecutive PGPAttributeValue structs the native side
		/// reads starting at attributeValue.
		/// </summary>
		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOAttributeValue(IntPtr context, ref PGPAttributeValue attributeValue, UInt32 attributeValueCount);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSMIMEMatchCriterion(IntPtr context, PGPSMIMEMatchCriterion criterion);

		[DllImport("pgpsdk.dll")]
		public static extern IntPtr PGPOSMIMESigner(IntPtr context, IntPtr signer);
	}
	#endregion
	#region Option type constants

	/// <summary>
	/// Values run consecutively from 0 to 6, so the order of these members fixes the numbers sent
	/// to PGPOSMIMEMatchCriterion.
	/// </summary>
	public enum PGPSMIMEMatchCriterion
	{
		kPGPSMIMEMatchCriterion_SerialNumberAndIssuerName = 0,
		kPGPSMIMEMatchCriterion_SerialNumberAndIssuerName_DecodedASN1,
		kPGPSMIMEMatchCriterion_KeyIDMatch,
		kPGPSMIMEMatchCriterion_KeyIDAndLegitimateDecodableKey,
		kPGPSMIMEMatchCriterion_IgnoreSerialNumber_DecodedASN1,
		kPGPSMIMEMatchCriterion_IgnoreSerialNumber,
		kPGPSMIMEMatchCriterion_UseFirstFound
	};

	/// <summary>
	/// The uint base keeps these values unsigned. FirstAttribute and LastAttribute bracket the
	/// range, aliasing 0x8000 and 0x8006, so a check of First &lt;= v &lt;= Last accepts seven
	/// values, and adding an attribute means moving LastAttribute with it.
	/// </summary>
	public enum PGPAttributeType : uint
	{
		kPGPAttributeType_FirstAttribute = 0x8000,

		/* Key server attribute flags */
		kPGPAttribute_KeyServerFlags = 0x8000,

		/* Key server extended preferences */
		kPGPAttribute_KeyServerExtendedPreferences = 0x8001,

		/* dn of key server authority */
		kPGPAttribute_KeyServerAuthority = 0x8002,

		/* key material expiration permission flags */
		kPGPAttribute_KeyMaterialExpirationPermissions = 0x8003,

		/* userid/key materiel expiration permission flags */
		kPGPAttribute_UserIDExpirationPermissions = 0x8004,

		/* userid/key materiel cipher algorithm */
		kPGPAttribute_PrivateKeyCipherAlgorithm = 0x8005,

		/*key block fragmentation */
		kPGPAttribute_KeyFragmentation = 0x8006,

		kPGPAttribute_LastAttribute = 0x8006
	}

	#endregion
}
