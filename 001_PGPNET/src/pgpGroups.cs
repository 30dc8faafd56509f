using System;
using System.Runtime.InteropServices;

namespace PGPNET
{
	/// <summary>
	/// P/Invoke entry points for group sets, which are collections of groups, each named by a uint
	/// id and holding PGPGroupItem entries. A set is created empty, loaded from a file or imported
	/// from a buffer. It can then be edited, merged, sorted and queried, then saved or exported,
	/// and finally released with PGPFreeGroupSet. Items are read either by index after
	/// PGPCountGroupItems or through an iterator that has its own free call. Some calls resolve
	/// items against a key database handle to report validity or build a key set.
	/// </summary>
	public class pgpGroups {
	/// <summary>
	/// The new set handle comes back through outRef.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewGroupSet", ExactSpelling=true)]
	public static extern PGPError PGPNewGroupSet (
	 IntPtr context,
	 ref IntPtr outRef);
 
	/// <summary>
	/// file is an opaque handle, and the loaded set arrives through outRef.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewGroupSetFromFile", ExactSpelling=true)]
	public static extern PGPError PGPNewGroupSetFromFile (
	 IntPtr context, 
	 IntPtr file, 
	 ref IntPtr outRef);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPSaveGroupSetToFile", ExactSpelling=true)]
	public static extern PGPError PGPSaveGroupSetToFile (
	 IntPtr groupSet, 
	 IntPtr file);
 
	[DllImport ("pgpsdk.dll", EntryPoint="PGPFreeGroupSet", ExactSpelling=true)]
	public static extern PGPError PGPFreeGroupSet (
	 IntPtr groupSet);
 
	/// <summary>
	/// Returns a bool directly, marshalled as a 4-byte BOOL, rather than a PGPError.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGroupSetNeedsCommit", ExactSpelling=true)]
	public static extern bool PGPGroupSetNeedsCommit (
	 IntPtr groupSet);
 
	/// <summary>
	/// Returns the context handle directly, with no error code.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetGroupSetContext", ExactSpelling=true)]
	public static extern IntPtr PGPGetGroupSetContext (
	 IntPtr groupSet);
 
	// Other

	[DllImport ("pgpsdk.dll", EntryPoint="PGPExportGroupSetToBuffer", ExactSpelling=true)]
	public static extern PGPError PGPExportGroupSetToBuffer (
	 IntPtr groupSet,
	 ref IntPtr buffer,
	 ref uint bufferSize);
	

	/// <summary>
	/// buffer and bufSize describe unmanaged bytes, such as those produced by
	/// PGPExportGroupSetToBuffer, and the new set arrives in outSet.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPImportGroupSetFromBuffer", ExactSpelling=true)]
	public static extern PGPError PGPImportGroupSetFromBuffer (
	 IntPtr context,
	 IntPtr buffer,
	 uint bufSize,
	 ref IntPtr outSet);
	
	// Groups
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewGroup", ExactSpelling=true)]
	public static extern PGPError PGPNewGroup (
	 IntPtr groupSet,
	 string name,
	 string description,
	 ref uint id);

	/// <summary>
	/// numGroups bounds the groupIndex values for PGPGetIndGroupID, which turns an index into the
	/// uint id the other group calls take.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCountGroupsInSet", ExactSpelling=true)]
	public static extern PGPError PGPCountGroupsInSet (
	 IntPtr groupSet,
	 ref uint numGroups);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetIndGroupID", ExactSpelling=true)]
	public static extern PGPError PGPGetIndGroupID (
	 IntPtr groupSet,
	 uint groupIndex,
	 ref uint id);

	/// <summary>
	/// Removes a whole group by id, while the two calls below remove a single item from a group.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPDeleteGroup", ExactSpelling=true)]
	public static extern PGPError PGPDeleteGroup (
	 IntPtr groupSet,
	 uint id);

	/// <summary>
	/// item is an index within the group. PGPDeleteItemFromGroup instead matches a PGPGroupItem
	/// passed by ref.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPDeleteIndItemFromGroup", ExactSpelling=true)]
	public static extern PGPError PGPDeleteIndItemFromGroup (
	 IntPtr groupSet,
	 uint id, 
	 uint item);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPDeleteItemFromGroup", ExactSpelling=true)]
	public static extern PGPError PGPDeleteItemFromGroup (
	 IntPtr groupSet, 
	 uint id, 
	 ref PGPGroupItem item);

	/// <summary>
	/// Fills the caller's PGPGroupInfo through ref for the group with this id.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetGroupInfo", ExactSpelling=true)]
	public static extern PGPError PGPGetGroupInfo (
	 IntPtr groupSet,
	 uint id,
	 ref PGPGroupInfo info);

	/// <summary>
	/// The name string is marshalled as an ANSI char pointer by default, since no CharSet is given.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPSetGroupName", ExactSpelling=true)]
	public static extern PGPError PGPSetGroupName (
	 IntPtr groupSet,
	 uint id,
	 string name);

	/// <summary>
	/// userValue is an opaque pointer handed to the native side unchanged.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPSetGroupUserValue", ExactSpelling=true)]
	public static extern PGPError PGPSetGroupUserValue (
	 IntPtr groupSet,
	 uint id, 
	 IntPtr userValue);

	/// <summary>
	/// The parameter named name here carries the description text, and it is marshalled as ANSI in
	/// the same way.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPSetGroupDescription", ExactSpelling=true)]
	public static extern PGPError PGPSetGroupDescription (
	 IntPtr groupSet,
	 uint id,
	 string name);

	/// <summary>
	/// Argument order differs from the other calls: the item comes before the group id.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPAddItemToGroup", ExactSpelling=true)]
	public static extern PGPError PGPAddItemToGroup (
	 IntPtr groupSet,
	 ref PGPGroupItem item,
	 uint group);

	/// <summary>
	/// Copies one group, chosen by fromID, into toSet. PGPMergeGroupSets below takes every group
	/// from fromSet.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPMergeGroupIntoDifferentSet", ExactSpelling=true)]
	public static extern PGPError PGPMergeGroupIntoDifferentSet (
	 IntPtr fromSet, 
	 uint fromID, 
	 IntPtr toSet);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPMergeGroupSets", ExactSpelling=true)]
	public static extern PGPError PGPMergeGroupSets (
	 IntPtr fromSet, 
	 IntPtr intoSet);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPCopyGroupSet", ExactSpelling=true)]
	public static extern PGPError PGPCopyGroupSet (
	 IntPtr sourceSet, 
	 ref IntPtr destSet);

	/// <summary>
	/// recursive is marshalled as a 4-byte BOOL, and two separate counts come back: numKeys and
	/// totalItems.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPCountGroupItems", ExactSpelling=true)]
	public static extern PGPError PGPCountGroupItems (
	 IntPtr groupSet, 
	 uint id, 
	 bool recursive,
	 ref uint numKeys, 
	 ref uint totalItems);

	/// <summary>
	/// groupIndex selects an item within group id, and the item is written into the caller's
	/// struct.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetIndGroupItem", ExactSpelling=true)]
	public static extern PGPError PGPGetIndGroupItem (
	 IntPtr groupset,
	 uint id,
	 uint groupIndex,
	 ref PGPGroupItem  item);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPSetIndGroupItemUserValue", ExactSpelling=true)]
	public static extern PGPError PGPSetIndGroupItemUserValue (
	 IntPtr groupSet,
	 uint id,
	 uint groupIndex, 
	 IntPtr userValue);

	/// <summary>
	/// proc is a managed delegate that native code calls during the sort. It must stay referenced
	/// while native code may call it, or the garbage collector can reclaim it. userValue is an
	/// opaque pointer passed alongside.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPSortGroupItems", ExactSpelling=true)]
	public static extern PGPError PGPSortGroupItems (
	 IntPtr groupSet,
	 uint id,
	 PGPGroupItemCompareDelegate proc,
	 IntPtr userValue);

	/// <summary>
	/// Sorts the whole set with the same delegate rules as PGPSortGroupItems.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPSortGroupSet", ExactSpelling=true)]
	public static extern PGPError PGPSortGroupSet (
	 IntPtr groupSet, 
	 PGPGroupItemCompareDelegate proc, 
	 IntPtr userValue);

	/// <summary>
	/// The iterator handle comes back through iter. Read it with PGPGroupItemIterNext and release
	/// it with PGPFreeGroupItemIter.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewGroupItemIter", ExactSpelling=true)]
	public static extern PGPError PGPNewGroupItemIter (
	 IntPtr groupSet,
	 uint id,
	 uint flags,
	 ref IntPtr iter);

	[DllImport ("pgpsdk.dll", EntryPoint="PGPFreeGroupItemIter", ExactSpelling=true)]
	public static extern PGPError PGPFreeGroupItemIter (
	 IntPtr iter);

	/// <summary>
	/// Each call fills item through ref with the next entry of the iterator.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGroupItemIterNext", ExactSpelling=true)]
	public static extern PGPError PGPGroupItemIterNext (
	 IntPtr iter,
	 ref PGPGroupItem item);

	/// <summary>
	/// keyDB is the database the group's items are looked up in, and numKeysNotFound counts the
	/// items that could not be matched there.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPGetGroupLowestValidity", ExactSpelling=true)]
	public static extern PGPError PGPGetGroupLowestValidity (
	 IntPtr groupSet, 
	 uint id, 
	 IntPtr keyDB, 
	 ref PGPValidity lowestValidity,
	 ref uint numKeysNotFound);
	 /* key validity, or kPGPValidity_Complete if no items */

	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewKeySetFromGroup", ExactSpelling=true)]
	public static extern PGPError PGPNewKeySetFromGroup (
	 IntPtr groupSet, 
	 uint id,
	 IntPtr keyDB,
	 ref IntPtr resultSet, 
	 ref uint numKeysNotFound);
	 /*
	  * Find the keys in the KeyDB which correspond to the group set's keys.
	  * Not Found keys mean that the member key never was found, but the
	  * result keyset will still be filled in with all the found keys.
	  * keysNotFound will let you know how many keys could not be found.
	  */

	[DllImport ("pgpsdk.dll", EntryPoint="PGPNewFlattenedGroupFromGroup", ExactSpelling=true)]
	public static extern PGPError PGPNewFlattenedGroupFromGroup (
	 IntPtr sourceSet, 
	 uint sourceID, 
	 IntPtr destSet, 
	 ref uint destID);

	/// <summary>
	/// Sorts the set against keydb instead of a caller-supplied delegate.
	/// </summary>
	[DllImport ("pgpsdk.dll", EntryPoint="PGPSortGroupSetStd", ExactSpelling=true)]
	public static extern PGPError PGPSortGroupSetStd (
	 IntPtr groupSet, 
	 IntPtr keydb);
	
	}
}
