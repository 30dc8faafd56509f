/*
 * Gives the toolkit's secure-tunnel and TLS layers matching managed shapes. The enums stand for
 * native integer codes. The Pack=8 sequential structs are copied field by field with
 * Marshal.PtrToStructure and StructureToPtr, and the explicit-layout structs lay several views
 * over one block of memory. Control comes in from native code through the delegates. The message
 * callback gets a type code and an untyped pointer, and the handler must pick the struct to read
 * from that code. Pointer fields stay IntPtr, so each nested record or buffer needs its own
 * marshaling step. Field order and types must match the native layout exactly.
 */
namespace PGPNET
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    public enum PGPikeInternalAlert
    {
        kPGPike_IA_None = 0,
        kPGPike_IA_ResponseTimeout = 1,
        kPGPike_IA_NoProposals = 2,
        kPGPike_IA_NewPhase1SA = 3,
        kPGPike_IA_NewPhase2SA = 4,
        kPGPike_IA_DeadPhase1SA = 5,
        kPGPike_IA_DeadPhase2SA = 6,
        kPGPike_IA_TooManyExchanges = 7,
        kPGPike_IA_XAuthSuccess = 8,
        kPGPike_IA_XAuthFailed = 9
    }

    public enum PGPikeLifeType
    {
        kPGPike_LT_None = 0,
        kPGPike_LT_Seconds = 1,
        kPGPike_LT_Kilobytes = 2
    }

    /// <summary>
    /// With Pack=8, each marshaled field is aligned to the smaller of its own size and 8 bytes. A
    /// bool with no MarshalAs is marshaled as a 4-byte Win32 BOOL, not one byte.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTAlert
    {
        public PGPikeAlert alert;
        public uint ipAddress;
        public PGPikeInternalAlert val;
        public bool remoteGenerated;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTAuthCheck
    {
        public bool success;
        public uint gatewayIP;
        public PGPikeXAuthType xauthType;
        public ushort transactionID;
        public bool includeType;
        public bool useUserName;
        public bool usePassword;
        public bool usePasscode;
        public bool useMessage;
        public bool useChallenge;
        public bool useDomain;
        /// <summary>
        /// ByValTStr with the default Ansi charset gives a fixed 128-byte buffer, so at most 127
        /// characters go out, plus the terminator. The marshaler truncates longer strings without
        /// raising an error. The same holds for the other 128-slot strings below.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst=128)]
        public string userName;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst=128)]
        public string password;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst=128)]
        public string passcode;
        /// <summary>
        /// 0x100 makes this buffer 256 bytes, twice the other strings, so a message may hold up to
        /// 255 characters.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst=0x100)]
        public string message;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst=128)]
        public string challenge;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst=128)]
        public string domain;
        /// <summary>
        /// This is a separate count sent alongside the fixed challenge buffer. The marshaler does
        /// not link it to the string's real length, so code that fills the struct sets it itself.
        /// </summary>
        public uint challengeSize;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTCert
    {
        public uint ipAddress;
        public IntPtr baseKeyDB;
        public IntPtr authObj;
        public bool isPassKey;
        /// <summary>
        /// Only the address is marshaled. Reading the bytes takes Marshal.Copy with passLength as
        /// the count, and a zero pointer or zero length gives nothing to read.
        /// </summary>
        public IntPtr pass;
        public uint passLength;
    }

    /// <summary>
    /// Worked layout under Pack=8 with 4-byte bools. approved sits at offset 0 and ipAddress at 4.
    /// ipProtocol is at 8, and ipPort is at 10 after one pad byte for 2-byte alignment. destIsRange
    /// is at 12, ipAddrStart at 16 and ipMaskEnd at 20, for a total of 24 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTClientIDCheck
    {
        public bool approved;
        public uint ipAddress;
        public byte ipProtocol;
        public ushort ipPort;
        public bool destIsRange;
        public uint ipAddrStart;
        public uint ipMaskEnd;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTIdentity
    {
        public bool active;
        public uint ipAddress;
        public uint assignedIP;
        public uint assignedDNS;
        public uint assignedWINS;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTPacket
    {
        public uint ipAddress;
        public ushort port;
        public uint packetSize;
        /// <summary>
        /// The packet bytes are not part of the struct. To copy them out, call Marshal.Copy from
        /// this pointer with packetSize as the length.
        /// </summary>
        public IntPtr packet;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTPref
    {
        public PGPikePref pref;
        /// <summary>
        /// The union holds the data for one preference. pref is the only field beside it that can
        /// show which overlaid view is meaningful, so read u only through the matching member.
        /// </summary>
        public PGPikeMTPrefUnion u;
    }

    /// <summary>
    /// Every member starts at offset 0, so the struct is as large as its largest member. Writing
    /// through one view overwrites the bytes of all the others.
    /// </summary>
    [StructLayout(LayoutKind.Explicit)]
    public struct PGPikeMTPrefUnion
    {
        [FieldOffset(0)]
        public PGPexpiration expiration;
        [FieldOffset(0)]
        public PGPikeProposals ikeProposals;
        [FieldOffset(0)]
        public PGPipsecProposals ipsecProposals;
        [FieldOffset(0)]
        public PGPikeAllowedAlgorithms allowedAlgorithms;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTRemoteCert
    {
        public bool approved;
        public bool valid;
        public uint ipAddress;
        public IntPtr remoteObj;
        public IntPtr remoteKeyDB;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTSAEstablished
    {
        public IntPtr sa;
        public bool remoteValid;
        public IntPtr remoteAuthKey;
        public uint remoteAuthKeySize;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTSAFailed
    {
        public uint ipAddress;
        public byte ipProtocol;
        public ushort ipPort;
        public bool destIsRange;
        public uint ipAddrStart;
        public uint ipMaskEnd;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeMTSASetup
    {
        public bool approved;
        public uint ipAddress;
        public uint localIPAddress;
        public byte ipProtocol;
        public ushort ipPort;
        /// <summary>
        /// The field is private, so callers outside the struct cannot assign it, but marshaling
        /// still copies its pointer value in both directions.
        /// </summary>
        private IntPtr sharedKey;
        public uint sharedKeySize;
        public bool aggressive;
        public bool lightweight;
        public bool destIsRange;
        public uint ipAddrStart;
        public uint ipMaskEnd;
        public bool virtualIP;
        public PGPikeAuthStyle authStyle;
        public PGPikeEncapsulateMode encapsulateMode;
        public PGPipsecIdentity idType;
        public IntPtr idData;
        public uint idDataSize;
    }

    /// <summary>
    /// Native code calls this with a message code and an untyped data pointer. The struct to read
    /// from data depends on msg, and a handler that picks the wrong type reads misaligned fields.
    /// The delegate instance must stay referenced for as long as native code may call it. Otherwise
    /// the garbage collector can reclaim it and leave a dangling function pointer.
    /// </summary>
    public delegate PGPError PGPikeMessageProcDelegate(IntPtr ike, IntPtr inUserData, PGPikeMessageType msg, IntPtr data);

    public enum PGPikeMessageType
    {
        kPGPike_MT_Idle = 0,
        kPGPike_MT_SARequest = 1,
        kPGPike_MT_SARequestFailed = 2,
        kPGPike_MT_SAEstablished = 3,
        kPGPike_MT_SARekey = 4,
        kPGPike_MT_SADied = 5,
        kPGPike_MT_SAUpdate = 6,
        kPGPike_MT_SAKillAll = 7,
        kPGPike_MT_PolicyCheck = 8,
        kPGPike_MT_ClientIDCheck = 9,
        kPGPike_MT_AuthCheck = 10,
        kPGPike_MT_LocalPGPCert = 11,
        kPGPike_MT_LocalX509Cert = 12,
        kPGPike_MT_RemoteCert = 13,
        kPGPike_MT_Identity = 14,
        kPGPike_MT_Packet = 15,
        /// <summary>
        /// Hex literals continue the run: 0x10 is 16, 0x11 is 17 and 0x12 is 18, so the message
        /// codes stay contiguous from 0 to 18.
        /// </summary>
        kPGPike_MT_Alert = 0x10,
        kPGPike_MT_Pref = 0x11,
        kPGPike_MT_DebugLog = 0x12
    }

    public enum PGPikePref
    {
        kPGPike_PF_None = 0,
        kPGPike_PF_Expiration = 1,
        kPGPike_PF_AllowedAlgorithms = 2,
        kPGPike_PF_IKEProposals = 3,
        kPGPike_PF_IPSECProposals = 4
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeProposals
    {
        /// <summary>
        /// t is a bare pointer to numTransforms native elements. Reading them means stepping the
        /// address by Marshal.SizeOf of the element struct for each index from 0 to numTransforms -
        /// 1. A count of zero means t is not read.
        /// </summary>
        public uint numTransforms;
        public IntPtr t;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPikeTransform
    {
        public PGPikeAuthMethod authMethod;
        public PGPikeHash hash;
        public PGPikeCipher cipher;
        public uint keyLength;
        public PGPikeGroupID groupID;
    }

    public enum PGPikeXAuthType
    {
        kPGPike_XT_Generic = 0,
        kPGPike_XT_RADIUS_CHAP = 1,
        kPGPike_XT_OTP = 2,
        kPGPike_XT_SKEY = 3
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipcomp
    {
        public PGPipsecIPCOMPTransform t;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecAHTransform
    {
        public PGPipsecAHTransformID authAlg;
        public PGPipsecAuthAttribute authAttr;
        public PGPipsecEncapsulation mode;
    }

    public enum PGPipsecAHTransformID
    {
        /// <summary>
        /// There is no member with value 1, so a native value of 1 casts to an unnamed enum value
        /// instead of failing.
        /// </summary>
        kPGPike_AH_None = 0,
        kPGPike_AH_MD5 = 2,
        kPGPike_AH_SHA = 3,
        kPGPike_AH_DES = 4,
        kPGPike_AH_SHA2_256 = 5,
        kPGPike_AH_SHA2_384 = 6,
        kPGPike_AH_SHA2_512 = 7
    }

    public enum PGPipsecAuthAttribute
    {
        kPGPike_AA_None = 0,
        kPGPike_AA_HMAC_MD5 = 1,
        kPGPike_AA_HMAC_SHA = 2,
        kPGPike_AA_DES_MAC = 3,
        kPGPike_AA_KPDK = 4,
        kPGPike_AA_HMAC_SHA2_256 = 5,
        kPGPike_AA_HMAC_SHA2_384 = 6,
        kPGPike_AA_HMAC_SHA2_512 = 7
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecDOIParams
    {
        /// <summary>
        /// These two fields are byte-sized, so any native value wider than 8 bits would not fit
        /// here.
        /// </summary>
        public byte inSPI;
        public byte outSPI;
        public PGPipsecProtocol protocol;
        /// <summary>
        /// All three union views start at offset 0. protocol is the only field beside them that can
        /// show which one holds valid data.
        /// </summary>
        public PGPipsecDOIParamsUnion u;
    }

    [StructLayout(LayoutKind.Explicit)]
    public struct PGPipsecDOIParamsUnion
    {
        [FieldOffset(0)]
        public PGPah ah;
        [FieldOffset(0)]
        public PGPesp esp;
        [FieldOffset(0)]
        public PGPipcomp ipcomp;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecESPTransform
    {
        public PGPipsecESPTransformID cipher;
        public uint keyLength;
        public PGPipsecAuthAttribute authAttr;
        public PGPipsecEncapsulation mode;
    }

    /// <summary>
    /// No member has value 0, yet default(PGPipsecESPTransformID) and any zero-filled struct read
    /// as 0. Code that switches on this enum needs a path for an unnamed zero.
    /// </summary>
    public enum PGPipsecESPTransformID
    {
        kPGPike_ET_DES_IV64 = 1,
        kPGPike_ET_DES = 2,
        kPGPike_ET_3DES = 3,
        kPGPike_ET_RC5 = 4,
        kPGPike_ET_IDEA = 5,
        kPGPike_ET_CAST = 6,
        kPGPike_ET_Blowfish = 7,
        kPGPike_ET_3IDEA = 8,
        kPGPike_ET_DES_IV32 = 9,
        kPGPike_ET_RC4 = 10,
        kPGPike_ET_NULL = 11,
        kPGPike_ET_AES = 12
    }

    public enum PGPipsecEncapsulation
    {
        kPGPike_PM_None = 0,
        kPGPike_PM_Tunnel = 1,
        kPGPike_PM_Transport = 2,
        /// <summary>
        /// These two values lie far past 1 and 2, so the range of valid modes is not contiguous.
        /// Range checks such as value &lt;= Transport would reject them.
        /// </summary>
        kPGPike_PM_UDPencapsulatedTunnel = 0xf003,
        kPGPike_PM_UDPencapsulatedTransport = 0xf004
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecIPCOMPTransform
    {
        public PGPipsecIPCOMPTransformID compAlg;
    }

    public enum PGPipsecIPCOMPTransformID
    {
        kPGPike_IC_None = 0,
        kPGPike_IC_OUI = 1,
        kPGPike_IC_Deflate = 2,
        kPGPike_IC_LZS = 3,
        kPGPike_IC_V42bis = 4
    }

    public enum PGPipsecIdentity
    {
        kPGPike_ID_None = 0,
        kPGPike_ID_IPV4_Addr = 1,
        kPGPike_ID_FQDN = 2,
        kPGPike_ID_UserFQDN = 3,
        kPGPike_ID_IPV4_Addr_Subnet = 4,
        kPGPike_ID_IPV6_Addr = 5,
        kPGPike_ID_IPV6_Addr_Subnet = 6,
        kPGPike_ID_IPV4_Addr_Range = 7,
        kPGPike_ID_IPV6_Addr_Range = 8,
        kPGPike_ID_DER_ASN1_DN = 9,
        kPGPike_ID_DER_ASN1_GN = 10,
        kPGPike_ID_Key_ID = 11
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecProposals
    {
        public uint numTransforms;
        public IntPtr t;
    }

    public enum PGPipsecProtocol
    {
        kPGPike_PR_None = 0,
        kPGPike_PR_IKE = 1,
        kPGPike_PR_AH = 2,
        kPGPike_PR_ESP = 3,
        kPGPike_PR_IPCOMP = 4
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecSA
    {
        /// <summary>
        /// Both links are raw addresses. Reaching a neighbouring record takes its own
        /// Marshal.PtrToStructure call, and IntPtr.Zero gives nothing to follow.
        /// </summary>
        public IntPtr nextSA;
        public IntPtr prevSA;
        public uint ipAddress;
        public bool destIsRange;
        public uint ipAddrStart;
        public uint ipMaskEnd;
        public byte ipProtocol;
        public ushort ipPort;
        public bool bNATTraversal;
        public bool bIsLocalIPNAT;
        public bool bIsRemoteIPNAT;
        public int natIPAddress;
        public ushort nboNATPort;
        public int assignedIP;
        public int assignedDNS;
        public int assignedWINS;
        public bool initiator;
        public bool activeIn;
        public bool activeOut;
        public uint kbLifeTime;
        public uint secLifeTime;
        public uint birthTime;
        public ushort numTransforms;
        /// <summary>
        /// Three slots are always marshaled, whatever numTransforms says. When this struct is
        /// written to native memory, the managed array must have exactly 3 elements, or the
        /// marshaler throws.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=3)]
        public PGPipsecDOIParams[] transform;
        public uint termSchedule;
        /// <summary>
        /// 0x60 makes this a fixed 96-byte block, and the same length rule applies to this array
        /// when writing.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=0x60)]
        public byte[] userData;
    }

    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct PGPipsecTransform
    {
        public bool useESP;
        public PGPipsecESPTransform esp;
        public bool useAH;
        public PGPipsecAHTransform ah;
        public bool useIPCOMP;
        public PGPipsecIPCOMPTransform ipcomp;
        public PGPikeGroupID groupID;
    }

    public enum PGPsdkSelfTest
    {
        kPGPsdkSelfTest_Invalid = 0,
        /// <summary>
        /// FirstTest and LastTest share their values with 3DES and Integrity, so looping from
        /// FirstTest to LastTest inclusive covers all nine tests, 1 through 9. Because two names
        /// share each value, Enum.ToString may return either name for those values.
        /// </summary>
        kPGPsdkSelfTest_FirstTest = 1,
        kPGPsdkSelfTest_3DES = 1,
        kPGPsdkSelfTest_DSA = 2,
        kPGPsdkSelfTest_AES = 3,
        kPGPsdkSelfTest_RSA = 4,
        kPGPsdkSelfTest_SHA = 5,
        kPGPsdkSelfTest_HMAC = 6,
        kPGPsdkSelfTest_EC = 7,
        kPGPsdkSelfTest_PRNG = 8,
        kPGPsdkSelfTest_Integrity = 9,
        kPGPsdkSelfTest_LastTest = 9
    }

    public enum PGPtlsAlert
    {
        /// <summary>
        /// Hex and decimal forms are mixed, and the values still ascend. For example, 0x15 is 21,
        /// 0x16 is 22 and 0x29 is 41, placing them between 20 and 30 and between 40 and 50.
        /// </summary>
        kPGPtls_AT_CloseNotify = 0,
        kPGPtls_AT_UnexpectedMessage = 10,
        kPGPtls_AT_BadRecordMAC = 20,
        kPGPtls_AT_DecryptionFailed = 0x15,
        kPGPtls_AT_RecordOverflow = 0x16,
        kPGPtls_AT_DecompressionFailure = 30,
        kPGPtls_AT_HandshakeFailure = 40,
        kPGPtls_AT_NoCertificate = 0x29,
        kPGPtls_AT_BadCertificate = 0x2a,
        kPGPtls_AT_UnsupportedCert = 0x2b,
        kPGPtls_AT_CertRevoked = 0x2c,
        kPGPtls_AT_CertExpired = 0x2d,
        kPGPtls_AT_CertUnknown = 0x2e,
        kPGPtls_AT_IllegalParameter = 0x2f,
        kPGPtls_AT_UnknownCA = 0x30,
        kPGPtls_AT_AccessDenied = 0x31,
        kPGPtls_AT_DecodeError = 50,
        kPGPtls_AT_DecryptError = 0x33,
        kPGPtls_AT_ExportRestriction = 60,
        kPGPtls_AT_ProtocolVersion = 70,
        kPGPtls_AT_InsufficientSecurity = 0x47,
        kPGPtls_AT_InternalError = 80,
        kPGPtls_AT_UserCancelled = 90,
        kPGPtls_AT_NoRenegotiation = 100,
        kPGPtls_AT_None = 0xff
    }

    public enum PGPtlsCipherSuiteNum
    {
        kPGPtls_TLS_NULL_WITH_NULL_NULL = 0,
        kPGPtls_TLS_PGP_DHE_DSS_WITH_CAST_CBC_SHA = 1,
        kPGPtls_TLS_PGP_DHE_RSA_WITH_CAST_CBC_SHA = 2,
        kPGPtls_TLS_DHE_DSS_WITH_3DES_EDE_CBC_SHA = 3,
        kPGPtls_TLS_DHE_RSA_WITH_3DES_EDE_CBC_SHA = 4,
        kPGPtls_TLS_RSA_WITH_3DES_EDE_CBC_SHA = 5,
        kPGPtls_TLS_RSA_WITH_IDEA_CBC_SHA = 6,
        kPGPtls_TLS_PGP_RSA_WITH_CAST_CBC_SHA = 7,
        kPGPtls_TLS_PGP_DHE_DSS_WITH_NULL_SHA = 8,
        kPGPtls_TLS_DHE_DSS_WITH_NULL_SHA = 9,
        kPGPtls_TLS_RSA_WITH_ARC4_128_SHA = 10,
        kPGPtls_TLS_RSA_WITH_AES_128_CBC_SHA = 11,
        kPGPtls_TLS_DHE_DSS_WITH_AES_128_CBC_SHA = 12,
        kPGPtls_TLS_DHE_RSA_WITH_AES_128_CBC_SHA = 13,
        /// <summary>
        /// Value 14 is skipped, so looping over the numeric range 0 to 17 hits one unnamed value.
        /// Use Enum.GetValues to visit only defined suites.
        /// </summary>
        kPGPtls_TLS_RSA_WITH_AES_256_CBC_SHA = 15,
        kPGPtls_TLS_DHE_DSS_WITH_AES_256_CBC_SHA = 0x10,
        kPGPtls_TLS_DHE_RSA_WITH_AES_256_CBC_SHA = 0x11
    }

    /// <summary>
    /// outBuffer is passed by reference, so the callback can hand back a different pointer rather
    /// than fill the caller's memory. Like all the delegates here, the instance given to native
    /// code must be kept referenced while it can be called.
    /// </summary>
    public delegate int PGPtlsPeekProcDelegate(IntPtr inData, ref IntPtr outBuffer, int outBufferSize);

    public enum PGPtlsPrime
    {
        /// <summary>
        /// These values are indices from 0 to 4, not bit counts. Casting a member to int gives its
        /// position, not the size in its name.
        /// </summary>
        kPGPtls_DHPrime1024 = 0,
        kPGPtls_DHPrime1536 = 1,
        kPGPtls_DHPrime2048 = 2,
        kPGPtls_DHPrime3072 = 3,
        kPGPtls_DHPrime4096 = 4
    }

    public enum PGPtlsProtocolState
    {
        kPGPtls_IdleState = 0,
        kPGPtls_FatalErrorState = 1,
        kPGPtls_ClosedState = 2,
        kPGPtls_HandshakeState = 3,
        kPGPtls_ReadyState = 4
    }

    public delegate int PGPtlsReceiveProcDelegate(IntPtr inData, ref IntPtr outBuffer, int outBufferSize);

    /// <summary>
    /// The callback gets inBufferLength bytes at inBuffer. It must copy any bytes it keeps, because
    /// only the pointer is passed to it.
    /// </summary>
    public delegate int PGPtlsSendProcDelegate(IntPtr inData, IntPtr inBuffer, int inBufferLength);

    public enum sdkAPI
    {
        /// <summary>
        /// Both members have the same value, so either name works when passed to native code.
        /// Parsing that value back with Enum.ToString cannot tell them apart.
        /// </summary>
        kPGPsdk20APIVersion = 0x1000000,
        kPGPsdkAPIVersion = 0x1000000
    }
}
