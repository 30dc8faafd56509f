/*
 * Defines the callback signature and the marshaled event records that native code hands to managed
 * code while an operation runs. A handler receives PGPEvent by reference and reads its type. It
 * then reads the one member of the PGPEventData union that matches that type, and returns a
 * PGPError. Every struct here mirrors a native layout field by field, so field order, types and
 * sizes must not change. Structs without a StructLayout attribute still lay out sequentially,
 * which is the C# default for structs.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
    // PGPEventHandlerProcDelegate is optional, used by detached primitives to provide
    // secret key passphrases and other events
    public delegate PGPError PGPEventHandlerProcDelegate(
            IntPtr context,
            ref PGPEvent pgpEvent,
            IntPtr userValue);

    // Type of event, used within PGPEvent
    public enum PGPEventType
    {
        /// <summary>
        /// The values run without a gap from 0 to 25. Zero is default(PGPEventType), so an unfilled
        /// type field reads as NullEvent.
        /// </summary>
        kPGPEvent_NullEvent         = 0,

        kPGPEvent_InitialEvent      = 1,
        kPGPEvent_FinalEvent        = 2,
        kPGPEvent_ErrorEvent        = 3,
        kPGPEvent_WarningEvent      = 4,
        kPGPEvent_EntropyEvent      = 5,
        kPGPEvent_PassphraseEvent   = 6,

        kPGPEvent_InsertKeyEvent        = 7,
        kPGPEvent_AnalyzeEvent          = 8,
        kPGPEvent_RecipientsEvent       = 9,
        kPGPEvent_KeyFoundEvent         = 10,
        kPGPEvent_OutputEvent           = 11,
        kPGPEvent_SignatureEvent        = 12,
        kPGPEvent_BeginLexEvent         = 13,
        kPGPEvent_EndLexEvent           = 14,
        kPGPEvent_RecursionEvent        = 15,
        kPGPEvent_DetachedSignatureEvent= 16,
        
        kPGPEvent_KeyGenEvent           = 17,
        kPGPEvent_KeyServerEvent        = 18,
        kPGPEvent_KeyServerSignEvent    = 19,
        kPGPEvent_KeyServerTLSEvent     = 20,
        kPGPEvent_KeyServerIdleEvent    = 21,

        kPGPEvent_SocketsIdleEvent      = 22,
        kPGPEvent_DecryptionEvent       = 23,

        kPGPEvent_EncryptionEvent       = 24,
        kPGPEvent_ToBeSignedEvent       = 25,
    } ;

    // PGPEvent and its subclasses are used to pass parameters back to calling app
    [StructLayout(LayoutKind.Sequential)]
    public struct PGPEvent
    {
        /// <summary>
        /// The order of these five fields matches the native record. Adding or moving a field
        /// shifts where type and data are read from, so both would hold unrelated bytes.
        /// </summary>
        public PGPVersion version;
        public IntPtr nextEvent;
        public IntPtr job;
        public PGPEventType type;
        public PGPEventData data;
    }

    public struct PGPEventAnalyzeData
    {
        public PGPAnalyzeType sectionType;
    }

    public struct PGPEventBeginLexData
    {
        public UInt32 sectionNumber;
        public Int32 sectionOffset;
    }

    [StructLayout(LayoutKind.Explicit)]
    public struct PGPEventData
    {
        /// <summary>
        /// Every member starts at offset 0, so all members share the same storage and the union is
        /// as large as its largest member. Reading any member reinterprets the same bytes. Only the
        /// member matching PGPEvent.type holds meaningful data.
        /// </summary>
        [FieldOffset(0)]
        public PGPEventNullData nullData;
        [FieldOffset(0)]
        public PGPEventErrorData errorData;
        [FieldOffset(0)]
        public PGPEventWarningData warningData;
        [FieldOffset(0)]
        public PGPEventEntropyData entropyData;
        [FieldOffset(0)]
        public PGPEventPassphraseData passphraseData;
        [FieldOffset(0)]
        public PGPEventRecipientsData recipientsData;
        [FieldOffset(0)]
        public PGPEventKeyFoundData keyFoundData;
        [FieldOffset(0)]
        public PGPEventSignatureData signatureData;
        [FieldOffset(0)]
        public PGPEventDecryptionData decryptionData;
        [FieldOffset(0)]
        public PGPEventEncryptionData encryptionData;
        [FieldOffset(0)]
        public PGPEventAnalyzeData analyzeData;
        [FieldOffset(0)]
        public PGPEventOutputData outputData;
        [FieldOffset(0)]
        public PGPEventBeginLexData beginLexData;
        [FieldOffset(0)]
        public PGPEventEndLexData endLexData;
        [FieldOffset(0)]
        public PGPEventKeyGenData keyGenData;
        [FieldOffset(0)]
        public PGPEventKeyServerData keyServerData;
        [FieldOffset(0)]
        public PGPEventKeyServerSignData keyServerSignData;
        [FieldOffset(0)]
        public PGPEventKeyServerTLSData keyServerTLSData;
        [FieldOffset(0)]
        public PGPEventKeyServerIdleData keyServerIdleData;
        [FieldOffset(0)]
        public PGPEventToBeSignedData tbsData;
    }

    public struct PGPEventDecryptionData
    {
        public PGPCipherAlgorithm cipherAlgorithm;
        public IntPtr sessionKey;
        public Int32 sessionKeyLength;
        public UInt32 keyCount;
        /// <summary>
        /// keyIDArray is a raw pointer with no length of its own; keyCount is the only count the
        /// record carries beside it.
        /// </summary>
        public IntPtr keyIDArray;
    }

    public struct PGPEventEncryptionData
    {
        public PGPCipherAlgorithm cipherAlgorithm;
        public IntPtr sessionKey;
        public Int32 sessionKeyLength;
    }

    public struct PGPEventEndLexData
    {
        public UInt32 sectionNumber;
    }

    public struct PGPEventEntropyData
    {
        public UInt32 entropyBitsNeeded;
    }

    public struct PGPEventErrorData
    {
        public PGPError error;
        public IntPtr errorArg;
    }

    public struct PGPEventKeyFoundData
    {
        public IntPtr keyDB;
    }

    public struct PGPEventKeyGenData
    {
        public UInt32 state;
    }

    public struct PGPEventKeyServerData
    {
        public IntPtr keyServerRef;
        public UInt32 state;
    }

    public struct PGPEventKeyServerIdleData
    {
        public IntPtr keyServerRef;
    }

    public struct PGPEventKeyServerSignData
    {
        public IntPtr keyServerRef;
    }

    public struct PGPEventKeyServerTLSData
    {
        public IntPtr keyServerRef;
        public UInt32 state;
        public IntPtr tlsSession;
    }

    public struct PGPEventNullData
    {
        public Int32 bytesWritten;
        public Int32 bytesTotal;
    }

    public struct PGPEventOutputData
    {
        public UInt32 messageType;
        public IntPtr suggestedName;
        /// <summary>
        /// A bool field in a marshaled struct defaults to a 4-byte Win32 BOOL. Each Boolean in
        /// these records therefore takes four bytes in the native layout, not one.
        /// </summary>
        public Boolean forYourEyesOnly;
    }

    public struct PGPEventPassphraseData
    {
        public Boolean fConventional;
        public IntPtr keyset;
        public IntPtr ESKs;
        public UInt32 ESKsLength;
    }

    public struct PGPEventRecipientsData
    {
        public IntPtr recipientSet;
        public UInt32 conventionalPassphraseCount;
        public UInt32 keyCount;
        public IntPtr keyIDArray;
    }

    public struct PGPEventSignatureData
    {
        public PGPKeyID signingKeyID;
        public IntPtr signingKey;
        public Boolean bChecked;
        public Boolean verified;
        public Boolean keyRevoked;
        public Boolean keyDisabled;
        public Boolean keyExpired;
        public Boolean keyMeetsValidityThreshold;
        public PGPValidity keyValidity;
        public UInt32 creationTime;
        public UInt32 expirationPeriod;
    }

    public unsafe struct PGPEventToBeSignedData
    {
        public PGPKeyID keyID;
        public PGPHashAlgorithm hashAlg;

        /// <summary>
        /// A fixed buffer places exactly 64 bytes inline in the record, with no managed reference
        /// that PGPEventData's union could overlap. That fits the largest digest
        /// PGPHashAlgorithm lists: SHA512 is 512 bits, which is 64 bytes. hashSize is a separate
        /// field after the buffer.
        /// </summary>
        public fixed byte hash[64];
        public Int32 hashSize;
    }

    public struct PGPEventWarningData
    {
        public PGPError warning;
        public IntPtr warningArg;
    }
}
