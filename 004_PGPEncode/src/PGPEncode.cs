/*
 * Encrypts one file to the keys whose user ID name contains a given text, using the PGPNET toolkit
 * through unmanaged handles. EncodeFile initializes the toolkit, creates a context, adds to the
 * random pool and passes the context to DoEncription. DoEncription opens the key rings, selects
 * keys, builds file specs and runs the encode. Every handle DoEncription creates comes from that
 * context, so the context is freed and the toolkit cleaned up only after DoEncription returns. The
 * result comes back as a bool plus error text by ref, which EncodeFile joins into one
 * pipe-separated string.
 */
using System;
using System.Text;
using PGPNET;
using System.Security;
using System.Security.Permissions;

namespace PGPEncode
{
    public class PGPEncode
    {
        public string EncodeFile(string infilename, string outfilename, string userid, string pubkeyring, string seckeyring)
        {
            string error = string.Empty;
            bool ret = false;
            PGPError err;
            IntPtr context = IntPtr.Zero;
            
            // The toolkit is set up before a context is requested, since the context is created by
            // the toolkit.
            err = pgpUtilities.PGPsdkInit(pgpUtilities.kPGPFlags_ForceLocalExecution);

            if (pgpErrors.IsPGPError(err))
                return "False|" + string.Format("PGP Initialization error: {0}\n\r", err);
            
            err = pgpUtilities.PGPNewContext((uint)sdkAPI.kPGPsdkAPIVersion, ref context);

            if (pgpErrors.IsntPGPError(err))
            {
                // Adds system state to the global random pool before any encryption runs under
                // this context.
                err = pgpRandomPool.PGPGlobalRandomPoolAddSystemState();

                ret = DoEncription(context, userid, infilename, outfilename, pubkeyring, seckeyring, ref error);

                // Freed only after DoEncription has returned, because all of its key, filter and
                // file handles were made under this context.
                err = pgpUtilities.PGPFreeContext(context);
                err = pgpUtilities.PGPsdkCleanup();

                if (ret == false) {
                    // ret is false here, so ToString gives "False", and an open failure yields,
                    // for example, "False|Can't open key file: " followed by the error code.
                    return ret.ToString() + "|" + error;
                }

                return "True|";
            }
            else
            {
                // When context creation fails, DoEncription never runs and only this message is
                // returned.
                string retval = "False|";
                retval += "PGP new context creation error: " + err;
                pgpUtilities.PGPsdkCleanup();
                return retval;
            }
        }

        /// <summary>
        /// Runs a fixed sequence: ring file specs, key database, filter, key search, input and
        /// output specs, then the encode. Each step needs the previous step's handle. On the first
        /// failure it writes a message into serror, frees the handles made so far and returns false.
        /// </summary>
        public bool DoEncription(IntPtr context,
            string userID,
           string inFileName,
           string outFileName,
           string pubKeyFileName,
           string secKeyFileName,
           ref string serror)
        {
            PGPError err;
            IntPtr keyDB = IntPtr.Zero;
            IntPtr filter = IntPtr.Zero;
            IntPtr keyList = IntPtr.Zero;
            IntPtr specIn = IntPtr.Zero;
            IntPtr specOut = IntPtr.Zero;
            IntPtr keyFileSpec = IntPtr.Zero;
            IntPtr secringFileSpec = IntPtr.Zero;

            err = pgpUtilities.PGPNewFileSpecFromFullPath(
                                    context,
                                    pubKeyFileName,
                                    ref keyFileSpec);
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't create file spec: {0}\n\r", err);
                return false;
            }

            err = pgpUtilities.PGPNewFileSpecFromFullPath(
                                    context,
                                    secKeyFileName,
                                    ref secringFileSpec);
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't create file spec: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }

            // Open the key ring.
            err = pgpKeys.PGPOpenKeyDBFile(context,
                        PGPOpenKeyDBFileOptions.kPGPOpenKeyDBFileOptions_Mutable,
                        keyFileSpec, secringFileSpec, ref keyDB);
            // Both ring specs go into one mutable database, so the search below covers the public
            // and secret rings together.
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't open key file: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }

            // Create a filter to get the user's key
            err = pgpKeys.PGPNewKeyDBObjDataFilter(context,
                        PGPKeyDBObjProperty.kPGPUserIDProperty_Name,
                        userID, userID.Length,
                        PGPMatchCriterion.kPGPMatchCriterion_SubString,
                        ref filter);
            // With substring matching, a userID of "bob" matches any key name containing "bob", so
            // keyList can hold several keys.
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't create filter: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }

            // Use the filter to find the key
            err = pgpKeys.PGPFilterKeyDB(keyDB,
                        filter,
                        ref keyList);
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't find the key: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }


            // Create a file specification from the input file name 
            err = pgpUtilities.PGPNewFileSpecFromFullPath(
                                    context,
                                    inFileName,
                                   ref specIn);
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't create file spec: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }

            // Create a file specification from the output file name
            err = pgpUtilities.PGPNewFileSpecFromFullPath(
                                    context,
                                   outFileName,
                                    ref specOut);
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Can't create file spec: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }



            // Encrypts to every key in keyList, reading specIn and writing specOut. These handles
            // must stay allocated until this call returns, so they are freed only afterward.
            err = pgpEncode.PGPEncode(context,
                // Supply a PGPEncode option list encrypting to the found key set
                pgpOptionList.PGPOEncryptToKeySet(context, keyList),
                // specify input file to encode
                pgpOptionList.PGPOInputFile(context, specIn),
                // specify output file for encoded output
                pgpOptionList.PGPOOutputFile(context, specOut),
                // end of option list
                pgpOptionList.PGPOLastOption(context));

            // Check for any errors
            if (pgpErrors.IsPGPError(err))
            {
                serror = string.Format("Encoding failed: {0}\n\r", err);
                FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);
                return false;
            }

            // Free resources
            FreeHandles(specIn, specOut, keyFileSpec, secringFileSpec, filter, keyList, keyDB);

            return true;
        }

        private void FreeHandles(IntPtr specIn, IntPtr specOut, IntPtr keyFileSpec, IntPtr secringFileSpec,
            IntPtr filter, IntPtr keyList, IntPtr keyDB)
        {
            if (specIn != IntPtr.Zero) pgpUtilities.PGPFreeFileSpec(specIn);
            if (specOut != IntPtr.Zero) pgpUtilities.PGPFreeFileSpec(specOut);
            if (keyFileSpec != IntPtr.Zero) pgpUtilities.PGPFreeFileSpec(keyFileSpec);
            if (secringFileSpec != IntPtr.Zero) pgpUtilities.PGPFreeFileSpec(secringFileSpec);
            if (filter != IntPtr.Zero) pgpKeys.PGPFreeFilter(filter);
            if (keyList != IntPtr.Zero) pgpKeys.PGPFreeKeySet(keyList);
            // The key database is freed after the filter and the key set taken from it.
            if (keyDB != IntPtr.Zero) pgpKeys.PGPFreeKeyDB(keyDB);
        }
    }
}
