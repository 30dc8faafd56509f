/*
 * Declares P/Invoke entry points into pgpsdk.dll so managed code can work with keys. The calls
 * open or create key databases, build key sets, read key properties, filter, iterate, copy and
 * delete, and query tokens, caches and certificates. Every native object crosses the boundary as
 * an opaque IntPtr, and most calls report status through a PGPError return while writing new
 * handles or values into ref parameters. Data flows from a context handle to a key database, from
 * the database to sets or iterators, and from those to single key objects whose properties are
 * read here. The class keeps no state, so ownership, freeing and call order rest with whoever
 * holds the handles.
 */
using System;
using System.Runtime.InteropServices;

namespace PGPNET {
    /// <summary>
    /// Holds only static extern declarations, so it needs no instance; ExactSpelling makes the
    /// runtime look up each entry point under exactly the declared name, without trying A or W
    /// suffixed variants.
    /// </summary>
    public class pgpKeys {
        /*	Creation, disposal, and control functions for key databases.
        */
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPNewKeyDB(IntPtr context, ref IntPtr keyDBRef);
        /// <summary>
        /// The public and private key file specs travel as raw handles, so they must already exist
        /// as native objects before this call; on success the new database handle is written into
        /// keyDBRef.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPOpenKeyDBFile(IntPtr context,
		                                     PGPOpenKeyDBFileOptions options,
		                                     IntPtr pubKeysFileSpec,
		                                     IntPtr privKeysFileSpec, ref IntPtr keyDBRef);
        /// <summary>
        /// The handle is passed by value, so the caller's IntPtr still holds the old address
        /// afterwards; setting it to IntPtr.Zero after freeing keeps it from being passed again by
        /// mistake.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPFreeKeyDB(IntPtr keyDBRef);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPFlushKeyDB(IntPtr keyDBRef);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPIncKeyDBRefCount(IntPtr keyDBRef);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPKeyDBIsMutable(IntPtr keyDBRef);
        /// <summary>
        /// The key ID goes by reference, that is as a pointer to the managed PGPKeyID, so that
        /// struct's field layout has to match the native one; the found key handle is written into
        /// keyRef.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPFindKeyByKeyID(IntPtr keyDBRef, ref PGPKeyID keyID, ref IntPtr keyRef);
        /// <summary>
        /// C# requires numKeys to be assigned before it is passed by ref, so start it at 0, and
        /// read it only when the returned PGPError reports success.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPCountKeysInKeyDB(IntPtr keyDBRef, ref uint numKeys);
        /// <summary>
        /// A Boolean passed by ref is marshaled by default as a 4-byte Win32 BOOL, so the native
        /// side writes an int-sized flag that becomes true for any nonzero value.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPKeyDBIsUpdated(IntPtr keyDBRef,
			                                  ref Boolean isUpdated);
        /// <summary>
        /// timeoutSeconds is an unsigned 32-bit count of seconds, for example 300 for five minutes;
        /// the purge call below takes the context rather than a database handle.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPCacheKeyDB(IntPtr keyDBRef,
			                              uint timeoutSeconds);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPPurgeKeyDBCache(IntPtr context);


        /*	Creation, disposal, and control functions for key sets.
         */
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPNewKeySet(IntPtr keyDB, ref IntPtr keySet);
        /// <summary>
        /// Like PGPNewKeySet, this takes a database handle and writes the new set handle through
        /// keySet.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPNewEmptyKeySet(IntPtr keyDB, ref IntPtr keySet);
        /// <summary>
        /// Starts from a single key handle instead of a database, giving a set-shaped handle for
        /// calls that accept only sets.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPNewOneKeySet(IntPtr key, ref IntPtr keySet);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPFreeKeySet(IntPtr keys);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPIncKeySetRefCount(IntPtr keys);
        /// <summary>
        /// Returns its answer directly, marshaled from a 4-byte BOOL, with no PGPError, so at this
        /// layer a failed call cannot be told apart from a false result.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern Boolean  PGPKeySetIsMember(IntPtr key, IntPtr keySet);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPCountKeys(IntPtr keys, ref uint numKeys);
        /// <summary>
        /// The key to add comes first and the target set second; PGPAddKeys below keeps the same
        /// order but takes a whole set as its first argument.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPAddKey(IntPtr keyToAdd, IntPtr keySet);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPAddKeys(IntPtr keysToAdd, IntPtr keySet);
        /// <summary>
        /// The Peek functions hand back the IntPtr directly with no status code, so IntPtr.Zero is
        /// the only result a caller can test for.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern IntPtr  PGPPeekKeySetKeyDB(IntPtr keySet);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern IntPtr  PGPPeekKeyDBRootKeySet(IntPtr keyDB);


        /*	Functions for querying and manipulating keys and other key database objects.
         */
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPGetKeyDBObjBooleanProperty(IntPtr key,
			                                              PGPKeyDBObjProperty whichProperty,
			                                              ref Boolean prop);
        /// <summary>
        /// Fills a signed 32-bit int by reference; the property to read is chosen by the
        /// PGPKeyDBObjProperty value, which is passed by value.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPGetKeyDBObjNumericProperty(IntPtr key,
			                                              PGPKeyDBObjProperty whichProperty,
			                                              ref int prop);
        /// <summary>
        /// Time values come back as an unsigned 32-bit number, the same width the time filter below
        /// takes as matchValue, so a value read here can be handed to PGPNewKeyDBObjTimeFilter
        /// unchanged.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPGetKeyDBObjTimeProperty(IntPtr key,
			                                           PGPKeyDBObjProperty whichProperty,
			                                           ref uint prop);
        /// <summary>
        /// The caller owns the buffer: allocate bufferSize bytes of unmanaged memory, for example
        /// with Marshal.AllocHGlobal, pass the pointer, copy out as many bytes as dataSize reports
        /// with Marshal.Copy, then free the memory.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError  PGPGetKeyDBObjDataProperty(IntPtr key,
			                                           PGPKeyDBObjProperty whichProperty,
			                                           IntPtr buffer,
			                                           uint bufferSize,
			                                           ref uint dataSize);
        /// <summary>
        /// Here the native side supplies the buffer and writes its address and size back by
        /// reference, so no managed allocation is needed; that memory is outside the managed heap
        /// and the garbage collector never reclaims it.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetKeyDBObjAllocatedDataProperty(IntPtr key,
				                                            PGPKeyDBObjProperty whichProperty,
				                                            ref IntPtr buffer,
				                                            ref uint dataSize);
        /// <summary>
        /// enable is marshaled as a 4-byte BOOL, so true goes across as 1 and false as 0.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPSetKeyEnabled(IntPtr key, Boolean enable);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetKeyID(IntPtr key, ref PGPKeyID keyID);
        /// <summary>
        /// Writes a user ID handle into outRef rather than text; the name as bytes comes from
        /// PGPGetPrimaryUserIDName below.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetPrimaryUserID(IntPtr key, ref IntPtr outRef);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetPrimaryAttributeUserID(IntPtr key, PGPAttributeType attributeType, ref IntPtr outRef);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetPrimaryUserIDValidity(IntPtr key, ref PGPValidity validity);
        /// <summary>
        /// Same caller-owned buffer pattern as PGPGetKeyDBObjDataProperty: bufferSize bytes of
        /// unmanaged memory go in and the actual length comes out through dataSize; the bytes are
        /// never turned into a managed string here, so the caller decodes them.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetPrimaryUserIDName(IntPtr key, IntPtr buffer, uint bufferSize, ref uint dataSize);
        /// <summary>
        /// usageFlags is a raw unsigned mask, so flags are combined with bitwise OR before the
        /// call, for example 0x1 | 0x2 gives 0x3.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPGetKeyForUsage(IntPtr key, uint usageFlags, ref IntPtr outRef);


        /*	Functions for creating and filtering with key database filters.
         */
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
        public static extern PGPError PGPNewKeyDBObjBooleanFilter(IntPtr context,
			                                       PGPKeyDBObjProperty whichProperty,
			                                     Boolean match,
			                                     ref IntPtr outFilter);
        /// <summary>
        /// PGPMatchCriterion picks how matchValue is compared against each object's numeric
        /// property; like every filter constructor here, it writes the new filter handle into
        /// outFilter.
        /// </summary>
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyDBObjNumericFilter(IntPtr context,
	                                               PGPKeyDBObjProperty whichProperty,
	                                               uint matchValue,
	                                               PGPMatchCriterion matchCriteria,
	                                               ref IntPtr outFilter);
        [DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyDBObjTimeFilter(IntPtr context,
	                                            PGPKeyDBObjProperty whichProperty,
	                                            uint matchValue,       // PGPTime
	                                            PGPMatchCriterion matchCriteria,
	                                            ref IntPtr outFilter);
	/// <summary>
	/// matchData is a managed string that the marshaler copies to a null-terminated ANSI buffer,
	/// ANSI being the DllImport default; matchDataSize travels separately, so under a single-byte
	/// code page "abc" gives 3, and characters outside the code page may be replaced during
	/// conversion, changing the bytes matched.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyDBObjDataFilter(IntPtr context,
	                                            PGPKeyDBObjProperty whichProperty,
	                                            string matchData,
	                                            int matchDataSize,
	                                            PGPMatchCriterion matchCriteria,
                                                    ref IntPtr outFilter);
	/// <summary>
	/// Filters are combined below by handle, so free a filter only after every PGPNegateFilter,
	/// PGPIntersectFilters or PGPUnionFilters call that takes it has been made.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPFreeFilter(IntPtr filter);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPIncFilterRefCount(IntPtr filter);
	/// <summary>
	/// No output handle is returned, so the filterChildren switch, a 4-byte BOOL, can only act on
	/// the filter the given handle refers to.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPFilterChildObjects(IntPtr filter,
		                                 Boolean filterChildren);
	/// <summary>
	/// The result arrives as a separate handle in outFilter, next to the input handle the caller
	/// already holds.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNegateFilter(IntPtr filter, ref IntPtr outFilter);
	/// <summary>
	/// Each combination returns a new handle, so a chain such as intersect(a, union(b, c)) leaves
	/// five handles in the caller's variables: a, b, c, the union and the intersection.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPIntersectFilters(IntPtr filter1,
		                               IntPtr filter2,
		                               ref IntPtr outFilter);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPUnionFilters(IntPtr filter1,
		                           IntPtr filter2,
		                           ref IntPtr outFilter);
	/// <summary>
	/// Filtering runs on a key set here and on a whole database in PGPFilterKeyDB; both write the
	/// matching keys as a set handle into resultSet.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPFilterKeySet(IntPtr origSet, IntPtr filter, ref IntPtr resultSet);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPFilterKeyDB(IntPtr keyDB, IntPtr filter, ref IntPtr resultSet);

	/*
	 * LDAP query string encoding of filters
	 */
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPLDAPQueryFromFilter(IntPtr filter, ref IntPtr queryOut);
	/// <summary>
	/// The query comes back as a pointer, not a managed string, so the caller converts it, for
	/// example with Marshal.PtrToStringAnsi; the text memory stays on the native side.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPLDAPX509QueryFromFilter(IntPtr filter, ref IntPtr queryOut);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPHKSQueryFromFilter(IntPtr filter, ref IntPtr queryOut);
	
	/// <summary>
	/// Same filter-to-query pattern as the three above: one filter handle in, a status code plus a
	/// pointer to the query text out.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNetToolsCAHTTPQueryFromFilter(IntPtr filter, ref IntPtr queryOut);

        /*	Trust-related functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCalculateTrust(IntPtr keySet, IntPtr optionalKeyDB);



        /*	Copying and deleting of key database objects.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCopyKeyDBObj(IntPtr keyDBObj,
		                        IntPtr destKeyDB,
		                        ref IntPtr destKeyDBObj);
	
	/// <summary>
	/// Set-level counterpart of PGPCopyKeyDBObj: the source set and the target database go in by
	/// value, and a handle for the copied keys comes back in destKeySet.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCopyKeys(IntPtr keySet,
		                IntPtr destKeyDB,
		                ref IntPtr destKeySet);
	
	/// <summary>
	/// The handle is passed by value, so this call cannot clear the caller's IntPtr; any variable
	/// still holding it must not be used for the deleted object afterwards.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPDeleteKeyDBObj(IntPtr keyDBObj);
	
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPDeleteKeys(IntPtr keySet);




        /*	X.509-specific functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetSigCertifierKey(IntPtr cert,
			                         IntPtr searchKeyDB,
			                         ref IntPtr certkey);
	
	/// <summary>
	/// searchKeyDB names the database searched for the issuer; the signature found lands in
	/// certsig, while PGPGetSigCertifierKey above returns a key handle instead.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetSigX509CertifierSig(IntPtr cert,
			                         IntPtr searchKeyDB,
			                         ref IntPtr certsig);
	
	/// <summary>
	/// Two databases are given, otherdb and cadb; knownCA comes back as a 4-byte BOOL next to the
	/// signature handle written to certsig.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetSigX509TopSig(IntPtr sig,
			                       IntPtr otherdb,
			                       IntPtr cadb,
			                       ref Boolean knownCA,
			                       ref IntPtr certsig);
	
	/// <summary>
	/// networkName goes as a raw pointer, so the caller marshals the name to unmanaged memory
	/// first; the verdict is written to matched, separate from the PGPError status.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPX509MatchNetworkName(IntPtr sig,
			                           IntPtr networkName,
			                           ref Boolean matched);




        /*	Additional-recipient functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCountAdditionalRecipientRequests(IntPtr basekey, ref uint numARKeys);
	
	/// <summary>
	/// Read the count first with PGPCountAdditionalRecipientRequests and keep nth within it, since
	/// a count of 0 leaves nothing to fetch; the key handle and its key ID both come back by
	/// reference, and arclass is a raw pointer the caller supplies.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetIndexedAdditionalRecipientRequestKey(IntPtr basekey,
				                                          uint nth,
				                                          ref IntPtr arkey,
				                                          ref PGPKeyID arkeyid,
				                                          IntPtr arclass);




        /*	Key revocation functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCountRevocationKeys(IntPtr basekey, ref uint numRevKeys);
	
	/// <summary>
	/// Same count-then-index pattern as the additional-recipient pair above, returning the
	/// revocation key handle and its PGPKeyID by reference.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetIndexedRevocationKey(IntPtr basekey,
				                          uint nth,
				                          ref IntPtr revkey,
				                          ref PGPKeyID revkeyid);




        /*	X.509 CRL distribution point functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetCRLDistributionPoints(IntPtr cakey,
				                       ref uint pnDistPoints,
				                       ref IntPtr pDpoints,
				                       ref uint pdpointLengths);
	
	/// <summary>
	/// Takes one fewer out parameter than PGPGetCRLDistributionPoints: only the count and the data
	/// pointer come back.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetCRLDistributionPointsPrintable(IntPtr cakey,
				                                ref uint pnDistPoints,
				                                ref IntPtr pDpoints);




        /*	Passphrase cache control functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPPurgePassphraseCache(IntPtr context);
	
	/// <summary>
	/// The three counts each come back through their own ref uint, and C# requires all three
	/// variables to be assigned before the call, even when only one is wanted.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCountCachedPassphrases(IntPtr context,
			                             ref uint pnLocal,
			                             ref uint pnGlobal,
			                             ref uint pnOtherLocal);




        /*	Assorted key object functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPSetKeyTrust(IntPtr key, uint trust);




        /*	Key comparison and equality-checking functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern int PGPCompareKeys(IntPtr a, IntPtr b, PGPKeyOrdering order);
	/// <summary>
	/// Both comparisons return a plain int instead of PGPError; the user ID strings here arrive as
	/// raw pointers, so the caller marshals text to unmanaged memory first.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern int PGPCompareUserIDStrings(IntPtr a, IntPtr b);




        /*	Ordering keys within sets.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPOrderKeySet(IntPtr src, PGPKeyOrdering order,  Boolean reverseOrder, ref IntPtr outRef);




        /*	Manipulating key lists.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPIncKeyListRefCount(IntPtr keys);
	/// <summary>
	/// The list handle is passed by value, so the caller's variable still holds it after release
	/// and should be cleared to avoid passing it again.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPFreeKeyList(IntPtr keys);




        /*	Object iteration functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyIter(IntPtr keys, ref IntPtr outRef);
	/// <summary>
	/// Iterators can be built over a list, a key set or a whole database; each constructor writes
	/// the new iterator into outRef, and that handle is later given to PGPFreeKeyIter.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyIterFromKeySet( IntPtr keys,
		                                    ref IntPtr outRef);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyIterFromKeyDB( IntPtr keyDB,
		                                   ref IntPtr outRef);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPCopyKeyIter(IntPtr orig, ref IntPtr outRef);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPFreeKeyIter(IntPtr iter);
	/// <summary>
	/// Returns the position as a plain int rather than a status code.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern int PGPKeyIterIndex(IntPtr iter);
	/// <summary>
	/// objectType is passed by value as a PGPKeyDBObjType and selects the kind of object the rewind
	/// applies to.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPKeyIterRewind(IntPtr iter,
		                           PGPKeyDBObjType objectType);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern int PGPKeyIterSeek(IntPtr iter, IntPtr key);
	/// <summary>
	/// relOffset is a signed int, so a negative offset such as -1 can be passed; the object reached
	/// comes back in outRef.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPKeyIterMove(IntPtr iter, int relOffset, ref IntPtr outRef);
	/// <summary>
	/// The signature carries no separate end flag, so a walking loop calls this with the same
	/// objectType and stops as soon as the returned PGPError is not success.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPKeyIterNextKeyDBObj( IntPtr iter,
		                                   PGPKeyDBObjType objectType,
		                                   ref IntPtr outRef);
	/// <summary>
	/// Mirror of the call above in the other direction, with the same stop-on-error loop.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPKeyIterPrevKeyDBObj( IntPtr iter,
		                                   PGPKeyDBObjType objectType,
		                                   ref IntPtr outRef);
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPKeyIterGetKeyDBObj(IntPtr iter,
		                             PGPKeyDBObjType objectType,
		                             ref IntPtr outRef);




        /*	User value association functions.
         */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPSetKeyDBObjUserValue(IntPtr key, IntPtr userValue);
	/// <summary>
	/// The user value is an opaque IntPtr; if it wraps a GCHandle, that handle must stay allocated
	/// while stored, because native code cannot keep a managed object alive.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPGetKeyDBObjUserValue(IntPtr key, ref IntPtr userValue);



        /*	Key ID functions.
         */
	private enum PGPKeyIDStringType {
		/// <summary>
		/// Explicit values pin the integers, so reordering the members would not change them.
		/// </summary>
		kPGPKeyIDString_Abbreviated	= 1,
		kPGPKeyIDString_Full		= 2
	};

	/// <summary>
	/// numKeyIDBytes says how many bytes keyIDBytes points to, for example 8 when the unmanaged
	/// buffer holds 8 bytes; the result fills the managed PGPKeyID in place through ref.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true)]
	public static extern PGPError PGPNewKeyID(IntPtr keyIDBytes, uint numKeyIDBytes,
				   PGPPublicKeyAlgorithm pkalg, ref PGPKeyID id);
	
	/// <summary>
	/// inString is copied by the marshaler into a null-terminated ANSI buffer, so the native side
	/// never sees the managed string itself.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPNewKeyIDFromString(string inString, PGPPublicKeyAlgorithm pkalg, ref PGPKeyID id);

	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPGetKeyIDAlgorithm(ref PGPKeyID keyID, ref PGPPublicKeyAlgorithm pkalg);

	
	/// <summary>
	/// Both IDs go by reference only to pass pointers; the int result is a comparison value, not a
	/// PGPError.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern int  PGPCompareKeyIDs(ref PGPKeyID key, ref PGPKeyID key2);

    /* Token functions are by definition platform specific
     */
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPCountTokens(IntPtr context, ref uint numTokens);
	
	/// <summary>
	/// The PGPTokenInfo struct is filled in place through ref, so its managed layout must match the
	/// native one; tokNumber picks the token.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPGetTokenInfo(IntPtr context, uint tokNumber, ref PGPTokenInfo tokenInfo);
	
	/// <summary>
	/// The PIN goes as a raw pointer with an explicit byte count, so the caller allocates and fills
	/// the unmanaged bytes, for example 4 bytes for a four-digit PIN, and decides when to overwrite
	/// and free them.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPDeleteKeyOnToken(IntPtr key,uint tokNumber, IntPtr pin, uint pinLen);
	
	/// <summary>
	/// Same pointer-plus-length convention for the passphrase; the length is a byte count, so a
	/// ten-character ANSI passphrase passes 10.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError  PGPWipeToken(IntPtr context,uint tokNumber, IntPtr passphrase, uint passphraseLength);
	
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPTokenPassphraseIsValid(IntPtr context, uint tokNumber, IntPtr passphrase, uint passphraseLength);
	
	/// <summary>
	/// module is a file path marshaled as ANSI, so path characters outside the current code page
	/// cannot be passed faithfully.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPSetPKCS11DrvFile(string module);
	
	/// <summary>
	/// hadChanges comes back as a 4-byte BOOL next to the status, and destKeyDB is the database
	/// handle the token keys are synced into.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPSyncTokenKeys(IntPtr context, uint tokenNum, IntPtr destKeyDB, ref Boolean hadChanges);

    /* Context Peek Functions
     */
    
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyDBContext(IntPtr reference);
	/// <summary>
	/// Each Peek takes one handle and returns a related context or handle directly; with no
	/// PGPError, IntPtr.Zero is the only failure a caller can detect.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyDBObjContext(IntPtr reference);
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyListContext(IntPtr reference);
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeySetContext(IntPtr reference);
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyIterContext(IntPtr reference);
	/// <summary>
	/// These three map an object handle to its database, key or user ID handle, which can be passed
	/// straight on to the other calls in this class.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyDBObjKeyDB(IntPtr reference);
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyDBObjKey(IntPtr reference);
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern IntPtr PGPPeekKeyDBObjUserID(IntPtr reference);

    /* Secret sharing functions
     */
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPSecretShareData(IntPtr context,IntPtr input,uint inputBytes,uint threshold,uint nShares, IntPtr output);

	/// <summary>
	/// input holds the shares in unmanaged memory and output must have room for outputBytes; the
	/// marshaler checks no sizes on raw pointers, so buffer sizing is left to the caller.
	/// </summary>
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPSecretReconstructData(IntPtr context,IntPtr input,uint outputBytes, uint nShares,IntPtr output);

    /* X509 certificate chain verification
     */
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPVerifyX509CertificateChain(IntPtr context, IntPtr certchain,IntPtr rootcerts);

    /* Distinguished names for x.509 certificates, from a string
     */
	[DllImport("pgpsdk.dll", ExactSpelling = true, CharSet = CharSet.Ansi)]
	public static extern PGPError PGPCreateDistinguishedName(IntPtr context, string str, ref IntPtr pdname, ref uint pdnamelen);
    }
}
