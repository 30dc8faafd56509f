/*
 * Defines the enums and fixed-layout structs that carry algorithm, attribute and context data
 * across the native boundary. Enum values are mostly given explicitly, with gaps where numbers are
 * skipped. PGPAVAttribute uses aliased names to mark the bounds of its pointer and boolean ranges.
 * The structs use sequential or explicit layout, so their field offsets are fixed by these
 * declarations, and several of them change size between 32-bit and 64-bit processes.
 */
using System.Runtime.InteropServices;
namespace PGPNET
{
	public enum PGPCompressionAlgorithm
	{
		kPGPCompressionAlgorithm_None = 0,
		/// <summary>
		/// Values follow implicitly from None = 0, so ZIP is 1, ZLIB 2 and BZIP2 3, and inserting a
		/// member would shift every later value.
		/// </summary>
		kPGPCompressionAlgorithm_ZIP,
		kPGPCompressionAlgorithm_ZLIB,
		kPGPCompressionAlgorithm_BZIP2
	};

	public enum PGPCipherAlgorithm
	{
		kPGPCipherAlgorithm_None = 00,
		kPGPCipherAlgorithm_IDEA = 1,
		kPGPCipherAlgorithm_3DES = 2,
		kPGPCipherAlgorithm_CAST5 = 3,
		kPGPCipherAlgorithm_Blowfish = 4,
		/// <summary>
		/// Values 5 and 6 have no name, so casting either of them to this enum yields an unnamed
		/// value.
		/// </summary>
		kPGPCipherAlgorithm_AES128 = 7,
		kPGPCipherAlgorithm_AES192 = 8,
		kPGPCipherAlgorithm_AES256 = 9,
		kPGPCipherAlgorithm_Twofish256 = 10
	};

	public enum PGPAnalyzeType
	{
		kPGPAnalyze_Encrypted = 0,
		kPGPAnalyze_Signed = 1,
		kPGPAnalyze_DetachedSignature = 2,
		kPGPAnalyze_Key = 3,
		kPGPAnalyze_Unknown = 4,
		kPGPAnalyze_X509Certificate = 5,
		kPGPAnalyze_SMIMEBody = 6
	}

	public enum PGPAVAttribute
	{
		// This is a pointer-type attribute 
		kPGPAVAttributeFirstPointer = 0,
		/// <summary>
		/// kPGPAVAttributeFirstPointer shares 0 with this member, just as
		/// kPGPAVAttributeLastPointer shares 143 with KeyID. A value v is therefore in the pointer
		/// range when 0 &lt;= v &lt;= 143, and 44 to 142 have no name. Because of these duplicates,
		/// Enum.ToString on 0 or 143 may return either name.
		/// </summary>
		kPGPAVAttribute_CommonName = 0,                         // X520 - Common name
		kPGPAVAttribute_Email = 1,                              // PKCS9 - E-mail address
		kPGPAVAttribute_OrganizationName = 2,                  // X520 - Organization name
		kPGPAVAttribute_OrganizationalUnitName = 3,            // X520 - Organizational unit name
		kPGPAVAttribute_SurName = 4,                           // X520 - Surname 
		kPGPAVAttribute_SerialNumber = 5,                      // X520 - Serial number
		kPGPAVAttribute_Country = 6,                           // X520 - Country
		kPGPAVAttribute_Locality = 7,                          // X520 - Locality
		kPGPAVAttribute_State = 8,                             // X520 - State or Province
		kPGPAVAttribute_StreetAddress = 9,                     // X520 - Street Address
		kPGPAVAttribute_Title = 10,                             // X520 - Title
		kPGPAVAttribute_Description = 11,                       // X520 - Description
		kPGPAVAttribute_PostalCode = 12,                        // X520 - Postal code
		kPGPAVAttribute_POBOX = 13,                     // X520 - Post Office Box
		kPGPAVAttribute_PhysicalDeliveryOfficeName = 14,       // X520 - Physical Delivery Office Name
		kPGPAVAttribute_TelephoneNumber = 15,                   // X520 - Telephone Number
		kPGPAVAttribute_X121Address = 16,                       // X520 - X121 address
		kPGPAVAttribute_ISDN = 17,                              // X520 - ISDN
		kPGPAVAttribute_DestinationIndicator = 18,             // X520 - Destination indicator
		kPGPAVAttribute_Name = 19,                              // X520 - Name
		kPGPAVAttribute_GivenName = 20,                         // X520 - Given name
		kPGPAVAttribute_Initials = 21,                          // X520 - Initials
		kPGPAVAttribute_HouseIdentifier = 22,                   // X520 - House identifier
		kPGPAVAttribute_DirectoryManagementDomain = 23,            // X520 - Directory Management Domain
		kPGPAVAttribute_DomainComponent = 24,                   // X520 - Domain Component
		kPGPAVAttribute_UnstructuredName = 25,                  // X520 - Unstructured Name
		kPGPAVAttribute_UnstructuredAddress = 26,               // X520 - Unstructured Address
		kPGPAVAttribute_RFC822Name = 27,                        // X509 - Certificate RFC822Name field
		kPGPAVAttribute_DNSName = 28,                           // X509 - Certificate DNSName field
		kPGPAVAttribute_AnotherName = 29,                       // X509 - Certificate AnotherName field
		kPGPAVAttribute_IPAddress = 30,                         // X509 - Certificate IPAddress field
		kPGPAVAttribute_CertificateExtension = 31,             // X509 - Certificate extension
		kPGPAVAttribute_SCEPChallenge = 32,                     // USC SCEP - Challenge password
		kPGPAVAttribute_Challenge = 33,                         // USC SCEP - X509 challenge
		kPGPAVAttribute_CertType = 34,                          // Netscape certificate type (NSCT)
		kPGPAVAttribute_MailFirstName = 35,                     // Nortel/Entrust - First Name
		kPGPAVAttribute_MailMiddleName = 36,                    // Nortel/Entrust - Middle Name
		kPGPAVAttribute_MailLastName = 37,                      // Nortel/Entrust - Last Name
		kPGPAVAttribute_EmployeeID = 38,                        // Nortel/Entrust - Employee ID
		kPGPAVAttribute_MailStop = 39,                          // Nortel/Entrust - Mail Stop
		kPGPAVAttribute_AdditionalField4 = 40,
		kPGPAVAttribute_AdditionalField5 = 41,
		kPGPAVAttribute_AdditionalField6 = 42,
		kPGPAVAttribute_Authenticate = 43,
		kPGPAVAttribute_KeyID = 143,
		kPGPAVAttributeLastPointer = 143,


		// This is a boolean-type attribute 
		kPGPAVAttributeFirstBoolean = 1000,
		/// <summary>
		/// Boolean members follow the 1000 marker. kPGPAVAttributeFirstNumber at 2000 opens a
		/// number range that has no members declared.
		/// </summary>
		kPGPAVAttribute_EmbedEmail = 1001,
		kPGPAVAttributeFirstNumber = 2000
	};



	[StructLayout(LayoutKind.Sequential, Pack = 8)]
	public struct PGPAlgorithmInfo
	{
		/// <summary>
		/// ByValTStr embeds fixed ANSI character arrays inline: 32 + 96 + 128 = 256 bytes. flags
		/// therefore sits at offset 256, and the struct totals 324 bytes. Strings longer than
		/// SizeConst - 1 are truncated to keep the terminator.
		/// </summary>
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 32)]
		public string shortName;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 96)]
		public string longName;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 128)] 
		public string copyright;
		public uint flags;
		/// <summary>
		/// reserved must hold exactly 16 elements when marshalled to native memory, or marshalling
		/// fails.
		/// </summary>
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 16)] 
		public uint[] reserved;
	}

	/// <summary>
	/// All three members overlay offset 0, so the union takes 4 bytes in a 32-bit process and 8 in
	/// a 64-bit one. Only the member written should be read back: a uint stored in longvalue leaves
	/// the upper half of pointervalue unset on 64-bit.
	/// </summary>
	[StructLayout(LayoutKind.Explicit)]
	public struct PGPAttributeValueUnion
	{
		[FieldOffset(0)]
		public bool booleanvalue;
		[FieldOffset(0)]
		public uint longvalue;
		[FieldOffset(0)]
		public System.IntPtr pointervalue;
	}

	/// <summary>
	/// The layout puts attribute at 0, size at 4 and val at 8. In a 32-bit process unused follows
	/// at 12, for 16 bytes in all. In a 64-bit process it sits at 16, and the struct is padded from
	/// 20 to 24 bytes.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 8)]
	public struct PGPAttributeValue
	{
		public PGPAVAttribute attribute;
		public uint size;
		public PGPAttributeValueUnion val;
		public uint unused;
	}

	[StructLayout(LayoutKind.Sequential, Pack = 8)]
	public struct PGPCustomContextInfo
	{
		/// <summary>
		/// memoryMgr and userValue are pointer-sized. On 64-bit, 4 bytes of padding follow
		/// sdkAPIVersion and the struct is 24 bytes, against 12 bytes on 32-bit.
		/// </summary>
		public uint sdkAPIVersion;
		public System.IntPtr memoryMgr;
		public System.IntPtr userValue;
	}

}
