/*
 * Declares the marshaled records for key group information and group items, plus the comparison
 * callback used when sorting group sets. The type field of a PGPGroupItem decides whether its
 * union holds a groupID or a keyID.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
    // PGPGroupInfo used as return value from PGPGetKeyGroupSetInfo
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct PGPGroupInfo
    {
        public UInt32 id;

        /// <summary>
        /// ByValTStr places a 64-character buffer inline, including the terminating null. At most
        /// 63 characters survive marshaling, and longer strings are truncated.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 64)]
        public string name;
        [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 64)]
        public string description;
        public IntPtr userValue;
    }

    // PGPGroupItem and its associated subclasses used to query contents of recipient and signature-ring
    // groups
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct PGPGroupItem
    {
        public PGPGroupItemType type;
        public IntPtr userValue;
        public PGPGroupUnion u;
    }

    [StructLayout(LayoutKind.Explicit)]
    public struct PGPGroupUnion
    {
        [FieldOffset(0)]
        public UInt32 groupID;
        [FieldOffset(0)]
        public PGPKeyID keyID;
    }

    // Callback type used with PGPSortGroupSet
    public delegate Int32 PGPGroupItemCompareDelegate(
        ref PGPGroupItem item1,
        ref PGPGroupItem item2,
        IntPtr userValue);

    // Type of item (keyOrUserID or group) contained by groupItem within a recipient set,
    // used as parameter to PGPGetGroupItems
    public enum PGPGroupItemType
    {
        kPGPGroupItem_KeyID = 1,
        kPGPGroupItem_Group = 2
    }

}
