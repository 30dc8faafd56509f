/*
 * Maps the native toolkit's integer codes onto managed enums, so that result codes, feature bits,
 * hash choices and key import and export formats cross the interop boundary as plain numbers. The
 * value of each member is what native code sends or receives, so the values are the contract and
 * the names are not. Renaming a member is harmless. Renumbering a member, or moving one that takes
 * its value implicitly, changes what is exchanged. PGPError is the result type returned by the
 * event callback in PGPEvents.cs and carried in its error and warning records. The other enums are
 * plain values or bit masks with no behavior of their own.
 */
namespace PGPNET
{
    /// <summary>
    /// PGPError lists the error codes returned by PGP functions.
    /// </summary>
    public enum PGPError
    {
        /// <summary>
        /// Zero is the only success code and is also default(PGPError), so an unset PGPError field
        /// and a zero returned from native code both read as success. Every other named code is
        /// negative, so both "!= kPGPError_NoErr" and "(int)code &lt; 0" detect failure for named
        /// codes.
        /// </summary>
        kPGPError_NoErr = 0,

        /* 
            This range is available for future expansion on clients that are "outside"
            of the bnet.pgp.newerr project.
        */

        kPGPError_BadParams = -12000,
        kPGPError_OutOfMemory = -11999,
        kPGPError_BufferTooSmall = -11998,
        kPGPError_FileNotFound = -11997,
        kPGPError_CantOpenFile = -11996,
        kPGPError_FilePermissions = -11995,
        kPGPError_FileLocked = -11994,
        kPGPError_IllegalFileOp = -11992,
        kPGPError_FileOpFailed = -11991,
        kPGPError_ReadFailed = -11990,
        kPGPError_WriteFailed = -11989,
        kPGPError_EOF = -11988,
        kPGPError_UserAbort = -11987,
        kPGPError_UnknownRequest = -11986,
        kPGPError_LazyProgrammer = -11985,
        kPGPError_ItemNotFound = -11984,
        kPGPError_ItemAlreadyExists = -11983,
        kPGPError_AssertFailed = -11982,
        kPGPError_BadMemAddress = -11981,
        kPGPError_UnknownError = -11980,
        kPGPError_PrefNotFound = -11979,
        kPGPError_EndOfIteration = -11978,
        kPGPError_ImproperInitialization = -11977,
        kPGPError_CorruptData = -11976,
        kPGPError_FeatureNotAvailable = -11975,
        kPGPError_MatchNotFound = -11974,
        kPGPError_ResourceUnavailable = -11973,
        kPGPError_InsufficientPrivileges = -11972,
        kPGPError_AlreadyInUse = -11971,
        kPGPError_Deadlocked = -11970,
        kPGPError_NotConnected = -11969,
        kPGPError_BufferTooLarge = -11968,
        kPGPError_SizeTooLarge = -11967,

        /// <summary>
        /// More gaps: -11966 through -11961 have no name, and neither do -11958 and -11957 before
        /// GraphicsOpFailed or -11948 before NTDrvIopOpFailed.
        /// </summary>
        kPGPError_DiskFull = -11960,
        kPGPError_DiskLocked = -11959,

        kPGPError_GraphicsOpFailed = -11956,
        kPGPError_MemoryOpFailed = -11955,
        kPGPError_NetworkOpFailed = -11954,
        kPGPError_SecurityOpFailed = -11953,
        kPGPError_StringOpFailed = -11952,
        kPGPError_SyncObjOpFailed = -11951,
        kPGPError_ThreadOpFailed = -11950,
        kPGPError_VolumeOpFailed = -11949,

        kPGPError_NTDrvIopOpFailed = -11947,
        kPGPError_NTDrvObjectOpFailed = -11946,
        kPGPError_Win32COMOpFailed = -11945,
        kPGPError_Win32CommCtrlOpFailed = -11944,
        kPGPError_Win32DllOpFailed = -11943,
        kPGPError_Win32RegistryOpFailed = -11942,
        kPGPError_Win32ResourceOpFailed = -11941,
        kPGPError_Win32WindowOpFailed = -11940,

        kPGPError_RPCFailed = -11939,
        kPGPError_RPCGarbledMsg = -11938,

        kPGPError_NoUnicodeEquivalent = -11937,

        kPGPError_NetLARefused = -11936,
        kPGPError_NetLAMismatch = -11935,
        kPGPError_NetLATooManyRetrievals = -11934,
        kPGPError_LNCorrupt = -11933,
        kPGPError_LACorrupt = -11932,
        kPGPError_LNInvalid = -11931,

        kPGPError_NetInvalidProdID = -11930,

        /*
            Numbers -11929 through -11900 reserved for future expansion
        */

        kPGPError_LastPFLError = -11501,

        /* --- PGP-specific errors --- */

        kPGPError_FirstError = -11500,
        /// <summary>
        /// Last (-10500) is above every code in this block up to DummyEnumValue (-10844), so -10843
        /// through -10501 are unnamed.
        /// </summary>
        kPGPError_Last = -10500,

        /* General errors */

        kPGPError_BadPassphrase = -11500,
        kPGPError_OptionNotFound = -11499,
        kPGPError_RedundantOptions = -11498,
        kPGPError_KeyRevoked = -11497,
        kPGPError_KeyExpired = -11496,
        kPGPError_KeyDisabled = -11495,
        kPGPError_KeyInvalid = -11494,
        kPGPError_KeyUnusableForEncryption = -11493,
        kPGPError_KeyUnusableForSignature = -11492,
        kPGPError_OutputBufferTooSmall = -11491,
        kPGPError_InconsistentEncryptionAlgorithms = -11490,
        kPGPError_MissingPassphrase = -11489,
        kPGPError_CombinedConventionalAndPublicEncryption = -11488,
        kPGPError_DetachedSignatureWithoutSigningKey = -11487,
        kPGPError_DetachedSignatureWithEncryption = -11486,
        kPGPError_NoInputOptions = -11485,
        kPGPError_MultipleInputOptions = -11484,
        kPGPError_InputFile = -11483,
        kPGPError_NoOutputOptions = -11482,
        kPGPError_MultipleOutputOptions = -11481,
        kPGPError_MissingEventHandler = -11480,
        kPGPError_MissingKeyDB = -11479,
        kPGPError_DetachedSignatureFound = -11478,
        kPGPError_NoDecryptionKeyFound = -11477,
        kPGPError_CorruptSessionKey = -11476,
        kPGPError_SkipSection = -11475,
        kPGPError_Interrupted = -11474,
        kPGPError_TooManyARRKs = -11473,
        kPGPError_KeyUnusableForDecryption = -11472,
        kPGPError_KeygenTimedOut = -11471,

        kPGPError_IncompatibleAPI = -11460,

        /* General compression errors */

        kPGPError_CompressionFailed = -11453,

        /* UnTAR errors */

        kPGPError_UnTARFailed = -11452,
        kPGPError_MinorUnTARError = -11451,

        /* MacBinary errors */

        kPGPError_NotMacBinary = -11450,
        kPGPError_NoMacBinaryTranslationAvailable = -11449,

        /* PGP errors */

        kPGPError_BadSignature = -11448,
        kPGPError_CAPIUnsupportedKey = -11447,
        kPGPError_SelfTestFailed = -11446,
        kPGPError_SelfTestsNotExecuted = -11445,
        kPGPError_BadIntegrity = -11444,
        kPGPError_DeCompressionFailed = -11443,
        kPGPError_DeletingSelfSig = -11442,

        kPGPError_InconsistentFilterClasses = -11440,
        kPGPError_UnsupportedLDAPFilter = -11439,
        kPGPError_UnsupportedHKPFilter = -11438,
        kPGPError_UnknownFilterType = -11437,
        kPGPError_InvalidFilterParameter = -11436,
        kPGPError_UnsupportedNetToolsCAFilter = -11435,

        /* --- PGPsdk-specific errors --- */

        /* "Classic" error space */

        kPGPError_OutOfRings = -11420,
        kPGPError_BadHashNumber = -11419,
        kPGPError_BadCipherNumber = -11418,
        kPGPError_BadKeyLength = -11417,
        kPGPError_SizeAdviseFailure = -11416,
        kPGPError_ConfigParseFailure = -11415,
        kPGPError_ConfigParseFailureBadFunction = -11414,
        kPGPError_ConfigParseFailureBadOptions = -11413,
        kPGPError_KeyIsLocked = -11412,
        kPGPError_CantDecrypt = -11411,
        kPGPError_UnknownString2Key = -11410,
        kPGPError_BadSessionKeySize = -11409,
        kPGPError_UnknownVersion = -11408,
        kPGPError_BadSessionKeyAlgorithm = -11407,
        kPGPError_UnknownSignatureType = -11406,
        kPGPError_BadSignatureSize = -11405,
        kPGPError_SignatureBitsWrong = -11404,
        kPGPError_ExtraDateOnSignature = -11403,
        kPGPError_SecretKeyNotFound = -11402,
        kPGPError_AdditionalRecipientRequestKeyNotFound = -11401,
        kPGPError_InvalidCommit = -11400,
        kPGPError_CantHash = -11399,
        kPGPError_UnbalancedScope = -11398,
        kPGPError_WrongScope = -11397,
        kPGPError_FIFOReadError = -11396,
        kPGPError_RandomSeedTooSmall = -11395,
        kPGPError_EnvPriorityTooLow = -11394,
        kPGPError_UnknownCharMap = -11393,

        /* ASCII Armor and Parse errors (-11392--11351) */

        kPGPError_AsciiParseIncomplete = -11392,
        kPGPError_BadPacket = -11391,
        kPGPError_TroubleKeySubKey = -11390,
        kPGPError_TroubleSigSubKey = -11389,
        kPGPError_TroubleBadTrust = -11388,
        kPGPError_TroubleUnknownPacketByte = -11387,
        kPGPError_TroubleUnexpectedSubKey = -11386,
        kPGPError_TroubleUnexpectedName = -11385,
        kPGPError_TroubleUnexpectedSignature = -11384,
        kPGPError_TroubleUnexpectedUnknown = -11383,
        kPGPError_TroubleUnexpectedTrust = -11382,
        kPGPError_TroubleKeyTooBig = -11381,
        kPGPError_TroubleSecretKeyTooBig = -11380,
        kPGPError_TroubleNameTooBig = -11379,
        kPGPError_TroubleSignatureTooBig = -11378,
        kPGPError_TroubleUnknownTooBig = -11377,
        kPGPError_TroubleDuplicateKeyID = -11376,
        kPGPError_TroubleDuplicateKey = -11375,
        kPGPError_TroubleDuplicateSecretKey = -11374,
        kPGPError_TroubleDuplicateName = -11373,
        kPGPError_TroubleDuplicateSignature = -11372,
        kPGPError_TroubleDuplicateUnknown = -11371,
        kPGPError_TroubleBareKey = -11370,
        kPGPError_TroubleVersionBugPrev = -11369,
        kPGPError_TroubleVersionBugCur = -11368,
        kPGPError_TroubleOldSecretKey = -11367,
        kPGPError_TroubleNewSecretKey = -11366,
        kPGPError_TroubleImportingNonexportableSignature = -11365,
        kPGPError_TroubleDuplicateCRL = -11364,
        kPGPError_TroubleCRLTooBig = -11363,
        kPGPError_BadCompressionNumber = -11362,

        /* Key format errors (-11350--11336) */

        kPGPError_KEY_MIN = -11350,

        kPGPError_KEY_LONG = -11350,
        kPGPError_KeyPacketTruncated = -11349,
        kPGPError_UnknownKeyVersion = -11348,
        kPGPError_UnknownPublicKeyAlgorithm = -11347,
        kPGPError_MalformedKeyModulus = -11346,
        kPGPError_MalformedKeyExponent = -11345,
        kPGPError_RSAPublicModulusIsEven = -11344,
        kPGPError_RSAPublicExponentIsEven = -11343,
        kPGPError_MalformedKeyComponent = -11342,
        kPGPError_KeyTooLarge = -11341,
        kPGPError_PublicKeyTooSmall = -11340,
        kPGPError_PublicKeyTooLarge = -11339,
        kPGPError_PublicKeyUnimplemented = -11338,
        kPGPError_CRLPacketTruncated = -11337,

        kPGPError_CorruptPrivateKey = -11336,
        kPGPError_UnknownPaddingType = -11335,

        kPGPError_KEY_MAX = -11336,

        /* Signature format errors (-11329--11321) */

        kPGPError_SIG_LONG = -11330,
        kPGPError_TruncatedSignature = -11329,
        kPGPError_MalformedSignatureInteger = -11328,
        kPGPError_UnknownSignatureAlgorithm = -11327,
        kPGPError_ExtraSignatureMaterial = -11326,
        kPGPError_UnknownSignatureVersion = -11325,
        kPGPError_RevocationKeyNotFound = -11324,

        /// <summary>
        /// OutOfEntropy through KeyDBMismatch is a single run from -11320 to -11312. After it,
        /// -11311 through -11301 are unnamed.
        /// </summary>
        kPGPError_OutOfEntropy = -11320,
        kPGPError_ItemIsReadOnly = -11319,
        kPGPError_InvalidProperty = -11318,
        kPGPError_FileCorrupt = -11317,
        kPGPError_DuplicateCert = -11316,
        kPGPError_DuplicateUserID = -11315,
        kPGPError_CertifyingKeyDead = -11314,
        kPGPError_ItemWasDeleted = -11313,
        kPGPError_KeyDBMismatch = -11312,

        /// <summary>
        /// Server codes run without a gap from -11300 to ServerCertNotFound at -11279, which is 22
        /// values.
        /// </summary>
        kPGPError_ServerInProgress = -11300,
        kPGPError_ServerOperationNotSupported = -11299,
        kPGPError_ServerInvalidProtocol = -11298,
        kPGPError_ServerRequestFailed = -11297,
        kPGPError_ServerOpen = -11296,
        kPGPError_ServerNotOpen = -11295,
        kPGPError_ServerKeyAlreadyExists = -11294,
        kPGPError_ServerNotInitialized = -11293,
        kPGPError_ServerPartialAddFailure = -11292,
        kPGPError_ServerCorruptKeyBlock = -11291,
        kPGPError_ServerUnknownResponse = -11290,
        kPGPError_ServerTimedOut = -11289,
        kPGPError_ServerOpenFailed = -11288,
        kPGPError_ServerAuthorizationRequired = -11287,
        kPGPError_ServerAuthorizationFailed = -11286,
        kPGPError_ServerSearchFailed = -11285,
        kPGPError_ServerPartialSearchResults = -11284,
        kPGPError_ServerBadKeysInSearchResults = -11283,
        kPGPError_ServerKeyFailedPolicy = -11282,
        kPGPError_ServerOperationRequiresTLS = -11281,
        kPGPError_ServerNoStaticStorage = -11280,
        kPGPError_ServerCertNotFound = -11279,

        /* --- TLS stuff ... same as TLS errors in cdk (copy/paste) */

        kPGPError_TLSUnexpectedClose = -11250,
        kPGPError_TLSProtocolViolation = -11249,
        kPGPError_TLSVersionUnsupported = -11248,
        kPGPError_TLSWrongState = -11247,
        kPGPError_TLSAlertReceived = -11246,
        kPGPError_TLSKeyUnusable = -11245,
        kPGPError_TLSNoCommonCipher = -11244,
        kPGPError_TLSWouldBlock = -11243,
        kPGPError_TLSRcvdHandshakeRequest = -11242,

        kPGPError_X509NeededCertNotAvailable = -11240,
        kPGPError_X509SelfSignedCert = -11239,
        kPGPError_X509InvalidCertificateSignature = -11238,
        kPGPError_X509InvalidCertificateFormat = -11237,
        /* --- SSH stuff ... same as TLS errors in cdk (copy/paste), with TLS replaced by SECSH */

        kPGPError_SECSHUnexpectedClose = -11220,
        kPGPError_SECSHProtocolViolation = -11219,
        kPGPError_SECSHVersionUnsupported = -11218,
        kPGPError_SECSHWrongState = -11217,
        kPGPError_SECSHAlertReceived = -11216,
        kPGPError_SECSHKeyUnusable = -11215,
        kPGPError_SECSHNoCommonCipher = -11214,
        kPGPError_SECSHWouldBlock = -11213,
        kPGPError_SECSHRcvdHandshakeRequest = -11212,
        /* Big number errors */

        kPGPError_BigNumNoInverse = -11150,

        /* Sockets errors */

        kPGPError_SocketsNetworkDown = -11100,
        kPGPError_SocketsNotInitialized = -11099,
        kPGPError_SocketsInProgress = -11098,
        kPGPError_SocketsNotConnected = -11097,
        kPGPError_SocketsNotBound = -11096,
        kPGPError_SocketsOperationNotSupported = -11095,
        kPGPError_SocketsProtocolNotSupported = -11094,
        kPGPError_SocketsAddressFamilyNotSupported = -11093,
        kPGPError_SocketsNotASocket = -11092,
        kPGPError_SocketsAddressInUse = -11091,
        kPGPError_SocketsBufferOverflow = -11090,
        kPGPError_SocketsListenQueueFull = -11089,
        kPGPError_SocketsAddressNotAvailable = -11088,
        kPGPError_SocketsAlreadyConnected = -11087,
        kPGPError_SocketsTimedOut = -11086,
        kPGPError_SocketsNoStaticStorage = -11085,

        kPGPError_SocketsHostNotFound = -11050,
        kPGPError_SocketsDomainServerError = -11049,

        /* Certificate errors */
        kPGPError_X509AttributeNotSupported = -10999,

        kPGPError_InvalidPKCS7Encoding = -10998,
        kPGPError_CMSInitialization = -10997,
        kPGPError_InvalidDistinguishedName = -10996,
        kPGPError_CertRequestCreationFailure = -10995,
        kPGPError_MissingX509Certificate = -10994,
        kPGPError_PKCS7SignFailure = -10993,
        kPGPError_ASNPackFailure = -10992,
        kPGPError_InvalidInputFormat = -10991,
        kPGPError_InvalidOutputFormat = -10990,
        kPGPError_InvalidCertificateExtension = -10989,
        kPGPError_PublicKeyNotFound = -10988,
        kPGPError_CRSMissingRequiredAttribute = -10979,
        kPGPError_CRSInvalidCharacter = -10978,
        kPGPError_CRSInvalidAttributeType = -10977,
        kPGPError_CRSInvalidCertType = -10976,
        kPGPError_CRSInvalidAttributeValueLength = -10975,
        kPGPError_CRSInvalidAuthenticateValue = -10974,
        kPGPError_X509CertificateParseError = -10973,
        kPGPError_PKCS7EncryptFailure = -10972,
        kPGPError_PKCS7DecryptFailure = -10971,

        /* PKIX errors */
        kPGPError_InvalidCertificateFormat = -10970,

        /* LDAP errors */
        kPGPError_LDAPMIN = -10950,
        kPGPError_LDAPOperationsError = -10950,
        kPGPError_LDAPProtocolError = -10949,
        kPGPError_LDAPTimelimitExceeded = -10948,
        kPGPError_LDAPSizelimitExceeded = -10947,
        kPGPError_LDAPStrongAuthNotSupported = -10946,
        kPGPError_LDAPStrongAuthRequired = -10945,
        kPGPError_LDAPPartialResults = -10944,
        kPGPError_LDAPNoSuchAttribute = -10943,
        kPGPError_LDAPUndefinedType = -10942,
        kPGPError_LDAPInappropriateMatching = -10941,
        kPGPError_LDAPConstraintViolation = -10940,
        kPGPError_LDAPTypeOrValueExists = -10939,
        kPGPError_LDAPInvalidSyntax = -10938,
        kPGPError_LDAPNoSuchObject = -10937,
        kPGPError_LDAPAliasProblem = -10936,
        kPGPError_LDAPInvalidDNSyntax = -10935,
        kPGPError_LDAPIsLeaf = -10934,
        kPGPError_LDAPAliasDerefProblem = -10933,
        kPGPError_LDAPInappropriateAuth = -10932,
        kPGPError_LDAPInvalidCredentials = -10931,
        kPGPError_LDAPInsufficientAccess = -10930,
        kPGPError_LDAPBusy = -10929,
        kPGPError_LDAPUnavailable = -10928,
        kPGPError_LDAPUnwillingToPerform = -10927,
        kPGPError_LDAPLoopDetect = -10926,
        kPGPError_LDAPNamingViolation = -10925,
        kPGPError_LDAPObjectClassViolation = -10924,
        kPGPError_LDAPNotAllowedOnNonleaf = -10923,
        kPGPError_LDAPNotAllowedOnRDN = -10922,
        kPGPError_LDAPAlreadyExists = -10921,
        kPGPError_LDAPNoObjectClassMods = -10920,
        kPGPError_LDAPResultsTooLarge = -10919,
        kPGPError_LDAPOther = -10918,
        kPGPError_LDAPServerDown = -10917,
        kPGPError_LDAPLocalError = -10916,
        kPGPError_LDAPEncodingError = -10915,
        kPGPError_LDAPDecodingError = -10914,
        kPGPError_LDAPTimeout = -10913,
        kPGPError_LDAPAuthUnknown = -10912,
        kPGPError_LDAPFilterError = -10911,
        kPGPError_LDAPUserCancelled = -10910,
        kPGPError_LDAPParamError = -10909,
        kPGPError_LDAPConnectError = -10908,
        kPGPError_LDAPNotLDAPURL = -10880,
        kPGPError_LDAPNoDN = -10879,
        kPGPError_LDAPBadScope = -10878,
        kPGPError_LDAPMAX = -10878,
        
        /// <summary>
        /// Smart card codes run from -10850 to -10845. DummyEnumValue follows at -10844 as the last
        /// member, which makes it the highest negative value in PGPError.
        /// </summary>
        kPGPError_SmartCardError = -10850,
        kPGPError_SmartCardOutOfMemory = -10849,
        kPGPError_SmartCardKeyNotFound = -10848,
        kPGPError_SmartCardX509Exists = -10847,
        kPGPError_SmartCardKeyExists = -10846,
        kPGPError_SmartCardPinLocked = -10845,

        kPGPError_DummyEnumValue = -10844	
    } ;

    /*
     * The following values may be used to test the availability of features
     * within this instance of the PGPsdk
     */

    public enum PGPFeatureSelector
    {
        /// <summary>
        /// Values 1 and 2 correspond by name to PGPFeatures_General and PGPFeatures_Implementation;
        /// the enum itself carries only the number.
        /// </summary>
        kPGPFeatures_GeneralSelector = 1,
        kPGPFeatures_ImplementationSelector = 2
    }

    /// <summary>
    /// Each member is a distinct single bit (0x1, 0x2, 0x4 and so on up to 0x40), so several can be
    /// set in one uint and each is tested on its own. For a mask of 0x0000000B, CanEncrypt (0x1),
    /// CanDecrypt (0x2) and CanVerify (0x8) are set, and CanSign (0x4) is not. The enum has no
    /// [Flags], so ToString on a combined value prints the number instead of member names.
    /// </summary>
    public enum PGPFeatures_General : uint
    {
        kPGPFeatureMask_CanEncrypt = 0x00000001,
        kPGPFeatureMask_CanDecrypt = 0x00000002,
        kPGPFeatureMask_CanSign = 0x00000004,
        kPGPFeatureMask_CanVerify = 0x00000008,
        kPGPFeatureMask_CanGenerateKey = 0x00000010,
        kPGPFeatureMask_RngHardware = 0x00000020,
        kPGPFeatureMask_FIPSmode = 0x00000040
    }

    public enum PGPFeatures_Implementation : uint
    {
        kPGPFeatureMask_IsDebugBuild = 0x00000001,
        kPGPFeatureMask_HasTimeout = 0x00000002
    }

    /// <summary>
    /// Numbering is not contiguous: 4 to 7 have no member, so an int in that range from native code
    /// casts to an undefined PGPHashAlgorithm. Invalid is 0 and therefore
    /// default(PGPHashAlgorithm). That is what the hashAlg field of PGPEventToBeSignedData holds
    /// until something assigns it.
    /// </summary>
    public enum PGPHashAlgorithm
    {
        kPGPHashAlgorithm_Invalid = 0,
        kPGPHashAlgorithm_MD5 = 1,
        kPGPHashAlgorithm_SHA = 2,
        kPGPHashAlgorithm_RIPEMD160 = 3,
        kPGPHashAlgorithm_SHA256 = 8,
        kPGPHashAlgorithm_SHA384 = 9,
        kPGPHashAlgorithm_SHA512 = 10
    } ;

    /// <summary>
    /// Only some members have their values written out. Each unnumbered member takes the previous
    /// value plus one, which makes the blocks meet exactly. The PKCS7 variants are 10000 to 10005
    /// (NetscapeV1_DataInPKCS7 = 10005). The PEM block starts at the next integer, 10006, and ends
    /// at 10011, just before PrivateKeyInfo at 10012.
    /// </summary>
    public enum PGPInputFormat
    { 
	    kPGPInputFormat_Unknown = 0,
	    kPGPInputFormat_PGP     = 1,

	    kPGPInputFormat_X509DataInPKCS7 = 10000,
	    kPGPInputFormat_NetToolsCAV1_DataInPKCS7,  /* FutureNet flavor */
	    kPGPInputFormat_VerisignV1_DataInPKCS7,
	    kPGPInputFormat_EntrustV1_DataInPKCS7,
	    kPGPInputFormat_MicrosoftV1_DataInPKCS7,
	    kPGPInputFormat_NetscapeV1_DataInPKCS7,

	    /// <summary>
	    /// Adding a member to the block above would push NetscapeV1_DataInPKCS7 to 10006. It would
	    /// then share a value with PEMEncodedX509Cert, and every implicitly numbered member after
	    /// the insertion would carry a different number.
	    /// </summary>
	    kPGPInputFormat_PEMEncodedX509Cert = 10006,
	    kPGPInputFormat_NetToolsCAV1_PEMEncoded,   /* FutureNet flavor */
	    kPGPInputFormat_VerisignV1_PEMEncoded,
	    kPGPInputFormat_EntrustV1_PEMEncoded,
	    kPGPInputFormat_MicrosoftV1_PEMEncoded,
	    kPGPInputFormat_NetscapeV1_PEMEncoded,

	    kPGPInputFormat_PrivateKeyInfo = 10012,
	    kPGPInputFormat_PKCS12 = 10013,

	    /// <summary>
	    /// The S/MIME values start a separate block at 12000, well clear of the 10000 range used
	    /// above.
	    /// </summary>
	    kPGPInputFormat_SMIMEBody              = 12000,
	    kPGPInputFormat_SMIMEBodySignedData    = 12001,
    	kPGPInputFormat_SMIMEBodyEncryptedData = 12002
    } ;

    /// <summary>
    /// Small hex values (0x1, 0xFF, 0x100) sit beside decimal values from 10000 upward. Complete
    /// (0xFF = 255) and TokenKeyContainer (0x100 = 256) are adjacent integers. The enum has no
    /// [Flags].
    /// </summary>
    public enum PGPExportFormat
    {
        kPGPExportFormat_Basic = 0x00000001,
        kPGPExportFormat_Complete = 0x000000ff,

	    /* 
            Used only on Win32. Takes a buffer as input and produces
            an X.509-encoded TKC as output. Works on public key rings only.
	    */

        kPGPExportFormat_TokenKeyContainer = 0x00000100,

	    /*
            Export binary PKIX formats.
        */

	    kPGPExportFormat_X509Cert                 = 10000,
	    kPGPExportFormat_PKCS8                    = 10001,

	    /*
            Export Certificate Request formats.
            Generates a PKCS#10 certificate request in the 
            x700Name --> PKCS #10 --> {PKCS#7-signed} format. 
        */

	    kPGPExportFormat_X509CertReq              = 11000,
	    /// <summary>
	    /// Implicit numbering gives NetToolsCAV1_CertReq 11001 through MicrosoftV1_CertReq 11005.
	    /// The order here puts Netscape before Microsoft, unlike PGPInputFormat, so the same
	    /// position in the two enums does not mean the same trailing name.
	    /// </summary>
	    kPGPExportFormat_NetToolsCAV1_CertReq,
	    kPGPExportFormat_VerisignV1_CertReq,
	    kPGPExportFormat_EntrustV1_CertReq,
	    kPGPExportFormat_NetscapeV1_CertReq,
	    kPGPExportFormat_MicrosoftV1_CertReq,

	    /*
            Export certificate request formats - special variety required by 
            certain implementations.
            These formats place the first certificate request retrieved from each CA
            in the PEM-Certificate PKCS#7 part of the output, since most CAs do not
            support storing more than one certificate chain.  CAs that do not support
            storing more than one certificate should accept this as an initial
            x509-cert format certificate request.
        */

	    kPGPExportFormat_X509GetCertInitial       = 11010,
	    /// <summary>
	    /// This block uses the same five-name order as the request block, numbered 11011 to 11015.
	    /// For every matching name, the GetCertInitial value is the CertReq value plus 10.
	    /// </summary>
	    kPGPExportFormat_NetToolsCAV1_GetCertInitial,
	    kPGPExportFormat_VerisignV1_GetCertInitial,
	    kPGPExportFormat_EntrustV1_GetCertInitial,
	    kPGPExportFormat_NetscapeV1_GetCertInitial,
	    kPGPExportFormat_MicrosoftV1_GetCertInitial,

	    /*
            Export CRL Revocation request formats.
        */

	    kPGPExportFormat_X509GetCRL               = 11020,
	    /// <summary>
	    /// The same pattern moves on by another 10: NetToolsCAV1_GetCRL is 11021, and
	    /// MicrosoftV1_GetCRL is 11020 + 5 = 11025.
	    /// </summary>
	    kPGPExportFormat_NetToolsCAV1_GetCRL,
	    kPGPExportFormat_VerisignV1_GetCRL,
	    kPGPExportFormat_EntrustV1_GetCRL,
	    kPGPExportFormat_NetscapeV1_GetCRL,
	    kPGPExportFormat_MicrosoftV1_GetCRL
    } ;
}
