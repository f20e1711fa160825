/*
 * Builds SQL text for annexure records and returns the results as DataSets, and keeps uploaded
 * attachment files on disk alongside transactional writes. Each read method takes a fresh
 * dictionary from dicQueries.GetDictionary(), stores it in the shared strSql field, adds one or
 * more SELECT statements under string keys, and passes the dictionary to executeSQl; the result
 * tables are then read back under those same keys. Writes go through WriteTRANSACTION or
 * ExecuteNormal. Success is judged afterwards by reading webexception through Functions and
 * comparing the result with Errors.Error1100. InsertData and DeleteData touch files only after
 * that check passes, and every attachment path is resolved through GetAttachmentPath.
 * ConvertJsonToBase64 chains ten read-encode-update stages, each of which runs only while the
 * stage before it left Result true.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using GSTEntity;
using GSTUtility;
using GSTUtilities;
using PLHelper;
using BrasatiaException;

#region Launch version
namespace GSTDALC
{

    public partial class GST_Annexure_DALC : BaseDALC
    {
        /// <summary>
        /// Shared by every method. Each call replaces it with a new dictionary from
        /// dicQueries.GetDictionary() before adding its keys, so it holds the statements of the
        /// most recent call on this instance.
        /// </summary>
        Dictionary<string, string> strSql = null;
        /// <summary>
        /// Passes the application object to the BaseDALC constructor. This class sets nothing else
        /// of its own here.
        /// </summary>
        public GST_Annexure_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Reads one table id of one form type for an assessee, premise and year from three sources
        /// in a single call. The three statements share the same five filters and differ only in
        /// the source table, so the DataSet holds tables named GetCurrentYearData,
        /// GetCurrentYearData1 and GetCurrentYearData2. Example: AssesseeId 10, PremiseId 20, Fyear
        /// 2018 and TableId 4 give where assesseeId=10 and premiseid=20 and fyear=2018 and tableid=
        /// 4 and FormTypeId= followed by the enum's integer value.
        /// </summary>
        public DataSet GetCurrentYearData(long AssesseeId, long PremiseId, int Fyear, int TableId, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            // Replaces the shared dictionary before any key is added, so executeSQl receives this
            // call's statements.
            strSql = dicQueries.GetDictionary();
            strSql["GetCurrentYearData"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and tableid= " + TableId + " and FormTypeId=" + (int)objFormType;

            strSql["GetCurrentYearData1"] = @"Select * from AN_Information_a 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and tableid= " + TableId + " and FormTypeId=" + (int)objFormType;

            strSql["GetCurrentYearData2"] = @"Select * from AN_Information_g 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and tableid= " + TableId + " and FormTypeId=" + (int)objFormType;



            // Errors from executeSQl come back through the ref webexception, which callers
            // inspect. The DataSet is returned as executeSQl produced it.
            _dsResult = executeSQl(strSql, ref webexception);
            return _dsResult;
        }

        /// <summary>
        /// Overload without TableId and form type. It returns every AN_Information row for the
        /// assessee, premise and year, across all tables and form types, as a single table keyed
        /// GetCurrentYearData. The _a and _g sources are not read here.
        /// </summary>
        public DataSet GetCurrentYearData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetCurrentYearData"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear;

            _dsResult = executeSQl(strSql, ref webexception);
            return _dsResult;
        }

        /// <summary>
        /// Saves the record list through WriteTRANSACTION, then writes the uploaded bytes to disk.
        /// The file is written only when the error state after the transaction reads
        /// Errors.Error1100 and Functions.GetErrorDetailText returns a value above zero; otherwise
        /// the rows can be saved with no file. The return value is WriteTRANSACTION's result,
        /// unchanged by the file step. File must be non-null when the file step runs, because its
        /// Length is read.
        /// </summary>
        public bool InsertData(List<EntityPChild> Lst, byte[] File, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;

            Result = WriteTRANSACTION(Lst, ref webexception);
            // Functions reads the error control from webexception and maps it to a name.
            // Errors.Error1100 is the state every method in this class tests before going on.
            if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
            {
                // Both checks must pass: the error name, and a positive detail value taken from
                // webexception. A detail of zero or less skips the file step entirely.
                if (Functions.GetErrorDetailText(webexception) > 0)
                {
                    // Each saved file sits under "<root>\Attachments\", where GetFile and
                    // DeleteData look for it.
                    string attachmentFolder = Path.Combine(PathHelper.GetUploadRootPath(), @"Attachments\");
                    // CreateDirectory does nothing when the folder already exists, so the first
                    // upload and later ones take the same path.
                    Directory.CreateDirectory(attachmentFolder);
                    // FileMode.Create replaces an existing file of the same name, so a second
                    // upload under one FileName overwrites the first. GetAttachmentPath throws
                    // UnauthorizedAccessException for a name that resolves outside the folder.
                    // Nothing here catches that exception, so it reaches the caller after the rows
                    // have already been written.
                    FileStream fs = new FileStream(GetAttachmentPath(attachmentFolder, FileName), FileMode.Create);
                    fs.Write(File, 0, File.Length);
                    fs.Close();
                }

            }

            return Result;

        }

        /// <summary>
        /// Loads a saved attachment into FileContent and reports whether it could. Any exception is
        /// swallowed and yields false, leaving FileContent as the caller passed it; this covers a
        /// missing file, a locked file and a name rejected by GetAttachmentPath. The path is built
        /// the same way as in InsertData and DeleteData, so a name saved there is found here.
        /// </summary>
        public bool GetFile(string FileName, ref byte[] FileContent)
        {
            bool IsFind = false;
            try
            {
                using (var fileStream = System.IO.File.Open(GetAttachmentPath(Path.Combine(PathHelper.GetUploadRootPath(), @"Attachments\"), FileName), FileMode.Open, FileAccess.Read))
                {
                    using (var binaryReader = new BinaryReader(fileStream))
                    {
                        // ReadBytes asks for the whole stream length. For a length above
                        // int.MaxValue, the unchecked cast wraps to a negative count, ReadBytes
                        // throws, and the catch returns false.
                        FileContent = binaryReader.ReadBytes((Int32)fileStream.Length);
                    }
                }
                // Set only after the read has finished, so an exception anywhere above leaves it
                // false.
                IsFind = true;
            }
            catch (Exception ex) { }
            return IsFind;
        }

        /// <summary>
        /// Removes records through WriteTRANSACTION and then deletes each named attachment. Files
        /// are touched only when the error state after the transaction reads Errors.Error1100.
        /// Result is true only when that holds and every name was handled without an exception.
        /// Names whose file is absent are skipped without error, so an empty list or
        /// already-removed files still give true.
        /// </summary>
        public bool DeleteData(List<EntityPChild> Lst, List<string> FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            bool Result = false;
            bool Delete = WriteTRANSACTION(Lst, ref webexception);
            try
            {
                // Same gate as InsertData. Without Error1100 after the transaction, no file is
                // deleted, Result stays false, and webexception keeps the state the transaction
                // set.
                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    // Deletion runs in list order. If one name throws, files deleted before it
                    // stay deleted and later ones are left in place.
                    foreach (string s in FileName)
                    {
                        string attachmentPath = GetAttachmentPath(Path.Combine(PathHelper.GetUploadRootPath(), @"Attachments\"), s);
                        if (File.Exists(attachmentPath))
                        {
                            System.IO.File.Delete(attachmentPath);
                        }
                    }
                    // Reached only after every name in the list has been processed.
                    Result = true;
                }
            }
            catch (Exception Ex)
            {
                Result = false;
                // Records the failure as Errors.Error6000, the attachment folder and the exception
                // text, joined by '~'. This overwrites the state the transaction left. A name
                // outside the folder, rejected by GetAttachmentPath, also ends up here.
                Functions.SetErrorcontrol(webexception, Errors.Error6000 + "~" + (Path.Combine(PathHelper.GetUploadRootPath(), @"Attachments\")).ToString() + "~" + Ex.ToString());
            }
            return Result;
        }

        /// <summary>
        /// Resolves fileName under folder to an absolute path and throws
        /// UnauthorizedAccessException unless the result stays inside folder. Both sides go through
        /// Path.GetFullPath, so '..' segments are collapsed before the comparison. Example: folder
        /// C:\root\Attachments\ with fileName ..\x.txt resolves to C:\root\x.txt, which lacks the
        /// prefix C:\root\Attachments\, so the method throws. With a.pdf it resolves to
        /// C:\root\Attachments\a.pdf and returns that.
        /// </summary>
        private static string GetAttachmentPath(string folder, string fileName)
        {
            string baseFull = Path.GetFullPath(folder);
            // The trailing separator makes the prefix test stop at a folder boundary. Without it,
            // C:\root\AttachmentsOld\a.pdf would start with C:\root\Attachments and pass.
            if (!baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()))
                baseFull += Path.DirectorySeparatorChar;
            // Path.Combine returns fileName alone when it is rooted, such as D:\a.pdf, and the
            // prefix check below then rejects it.
            string fullPath = Path.GetFullPath(Path.Combine(folder, fileName));
            // Compared without regard to case, so ATTACHMENTS and Attachments count as the same
            // prefix.
            if (!fullPath.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase))
                throw new UnauthorizedAccessException("File name is outside the attachments folder.");
            // The returned path is absolute and is the one the callers open, create or delete.
            return fullPath;
        }

        /// <summary>
        /// Gathers the sources for one assessee, premise, year and form type in a single executeSQl
        /// call, giving tables GetAllTableData and GetAllTableData1 through GetAllTableData8. The
        /// four AN_Information statements (base, _a, _g, _b) use the same filters. The remaining
        /// statements filter on their own columns, and several of them leave out the assessee or
        /// the form type.
        /// </summary>
        public DataSet GetAllTableData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetAllTableData"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType;
            strSql["GetAllTableData1"] = @"Select * from AN_Information_a 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId=" + (int)objFormType;

            strSql["GetAllTableData2"] = @"Select * from AN_Information_g 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId = " + (int)objFormType;
            strSql["GetAllTableData3"] = @"Select * from AN_Information_b 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId = " + (int)objFormType;


            // Spans two years. With Fyear 2018 the clause reads fyear in (2018,2019), and order by
            // fyear puts the 2018 rows first. The configid value is fixed in the text.
            strSql["GetAllTableData5"] = "Select * from RETURNINVASSESSMENTMASTERFINAL09 where premiseid=" + PremiseId + " and fyear in (" + Fyear + "," + (Fyear + 1) + ")"
                             + @" and configid=2145995 order by fyear";


            // TRANSACTIONMASTER and PREMISES name the year column Financialyear instead of fyear.
            // The transaction number is matched as text through to_char of a fixed number.
            strSql["GetAllTableData6"] = @"Select * from TRANSACTIONMASTER where assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @" 
                            and Financialyear=" + Fyear + " and transactionnumber=to_char(2707)";

            strSql["GetAllTableData7"] = @"Select * from PREMISES where assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @"
                            and Financialyear=" + Fyear + "";


            // Filters by premise, year and form type only, with no assessee filter.
            strSql["GetAllTableData8"] = @"Select * from RETURNINVASSESSMENTMASTER09 where premiseid=" + PremiseId + " and fyear=" + Fyear +
                           " and FormTypeId=" + (int)objFormType;

            // Stored under key GetAllTableData4 even though it is added after key 8, and read back
            // under that name. It filters by premise, year, form type and a fixed moid, without
            // the assessee.
            strSql["GetAllTableData4"] = @"Select * from AN_ITC_Information where premiseid=" + PremiseId + " and fyear=" + Fyear
            + " and FormTypeId=" + (int)objFormType + " and moid=2142120";

            // All nine statements go in one call, and each result table is named after its key.
            return executeSQl(strSql, ref webexception);

        }



        /// <summary>
        /// The same four AN_Information reads as GetAllTableData plus a narrow fifth query, giving
        /// tables GetGSTR9CData through GetGSTR9CData4.
        /// </summary>
        public DataSet GetGSTR9CData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR9CData"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType;
            strSql["GetGSTR9CData1"] = @"Select * from AN_Information_a 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId=" + (int)objFormType;

            strSql["GetGSTR9CData2"] = @"Select * from AN_Information_g 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId = " + (int)objFormType;
            strSql["GetGSTR9CData3"] = @"Select * from AN_Information_b 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId = " + (int)objFormType;

            // Returns only moid, columnname and avalue for rowid 5 and 6, matched by premise, year
            // and form type. Rows of any assessee under that premise are therefore included.
            strSql["GetGSTR9CData4"] = @"Select moid ,columnname,avalue from AN_Information 
                                            where premiseid=" + PremiseId + " and fyear=" + Fyear + " and FormTypeId=" + (int)objFormType + " and rowid in(5,6)";

            return executeSQl(strSql, ref webexception);

        }


        /// <summary>
        /// Builds the inputs for a 9C JSON in one call. These are all AN_Information rows for the
        /// form; the RETURNINVASSESSMENTMASTER09 rows for the premise, year and form; the subset of
        /// those AN_Information rows with a fixed moid; and the auditor's name. The last query is
        /// keyed by the Queries.GetAuditorName constant rather than a literal, so its table is read
        /// under that constant's value.
        /// </summary>
        public DataSet GetDataFor9CJson(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, long AuditorId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetDataFor9CJson"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType;

            // Filtered by premise, year and form type only.
            strSql["GetDataFor9CJson1"] = @"Select * from RETURNINVASSESSMENTMASTER09 where premiseid=" + PremiseId + " and fyear=" + Fyear +
                           " and FormTypeId=" + (int)objFormType;

            strSql["GetDataFor9CJson2"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType + @" and  moId=2144008";

            // AuditorId selects officialdetails rows by officialdtlsid. An id with no match gives
            // an empty table.
            strSql[Queries.GetAuditorName] = @"select name from officialdetails where officialdtlsid=" + AuditorId;

            return executeSQl(strSql, ref webexception);

        }

        /// <summary>
        /// Returns on its own the fixed-moid subset that GetDataFor9CJson returns as its third
        /// table.
        /// </summary>
        public DataSet GetDataFor9CUploadJson(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();

            strSql["GetDataFor9CUploadJson"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType + @" and  moId=2144008";

            return executeSQl(strSql, ref webexception);

        }

        /// <summary>
        /// Like GetGSTR9CData without the _g source. The tables are keyed GetDataForComposition, 1,
        /// 3 and 4, with no key 2.
        /// </summary>
        public DataSet GetDataForComposition(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetDataForComposition"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType;

            strSql["GetDataForComposition1"] = @"Select * from AN_Information_a 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId=" + (int)objFormType;

            strSql["GetDataForComposition3"] = @"Select * from AN_Information_b 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                            and FormTypeId = " + (int)objFormType;

            // This projection filters by premise and year only, so unlike the three queries above
            // it covers every form type and assessee.
            strSql["GetDataForComposition4"] = @"Select moid ,columnname,avalue from AN_Information 
                                            where premiseid=" + PremiseId + " and fyear=" + Fyear;

            return executeSQl(strSql, ref webexception);

        }



        /// <summary>
        /// Each method in the GetPendingJson family stores its single statement under the same key,
        /// GetPendingJson, so the result table carries that name whichever variant was called. The
        /// variants differ in the year (Fyear, Fyear + 1, or both), the moid, and whether the form
        /// type comes from objFormType or is the fixed 2143995. This variant takes every row of the
        /// fixed form type for the premise and year, with no moid filter.
        /// </summary>
        public DataSet GetPendingJsonNew(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=2143995 and premiseid=" + PremiseId + " and fyear=" + Fyear;

            return executeSQl(strSql, ref webexception);

        }
        /// <summary>
        /// Rows of objFormType for the premise and Fyear with a fixed moid. GetPendingJson_1 and
        /// GetPendingJson2 have the same filter shape with a different moid.
        /// </summary>
        public DataSet GetPendingJson(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @" and moid=2144010";

            return executeSQl(strSql, ref webexception);
        }

        public DataSet GetPendingJson_1(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @" and moid=2144011";

            return executeSQl(strSql, ref webexception);
        }

        /// <summary>
        /// Same as GetPendingJson but one year later: with Fyear 2018 it reads fyear=2019.
        /// </summary>
        public DataSet GetPendingJson1(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144010";

            return executeSQl(strSql, ref webexception);
        }

        /// <summary>
        /// Next-year counterpart of GetPendingJsonNew: fixed form type, all moids, and fyear =
        /// Fyear + 1.
        /// </summary>
        public DataSet GetPendingJson1New(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=2143995 and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1);

            return executeSQl(strSql, ref webexception);
        }

        /// <summary>
        /// Next-year counterpart of GetPendingJson_1, with the same moid.
        /// </summary>
        public DataSet GetPendingJson1_1(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144011";

            return executeSQl(strSql, ref webexception);
        }
        /// <summary>
        /// Current-year rows for another fixed moid. GetPendingJson2_2 reads the same moid for
        /// Fyear + 1.
        /// </summary>
        public DataSet GetPendingJson2(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @" and moid=2144014";

            return executeSQl(strSql, ref webexception);
        }
        /// <summary>
        /// Covers both years in one result, using fyear in (Fyear, Fyear + 1) with a fixed form
        /// type and moid. The rows of the two years come back in a single table with no order by.
        /// </summary>
        public DataSet GetPendingJson2New(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=2143995 and premiseid=" + PremiseId + @" and moid=2144015 and fyear in (" + Fyear + "," + (Fyear + 1) + ")";

            return executeSQl(strSql, ref webexception);
        }
        public DataSet GetPendingJson2_2(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + @" and premiseid=" + PremiseId + @" and fyear=" + (Fyear + 1) + @" and moid=2144014";

            return executeSQl(strSql, ref webexception);
        }
        /// <summary>
        /// Both years at once for objFormType. GetPendingJson3New runs the same filter with the
        /// fixed form type instead.
        /// </summary>
        public DataSet GetPendingJson3(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + @" and premiseid=" + PremiseId + @" and moid=2144017 and fyear in (" + Fyear + "," + (Fyear + 1) + ")";

            return executeSQl(strSql, ref webexception);
        }
        public DataSet GetPendingJson3New(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=2143995 and premiseid=" + PremiseId + @" and moid=2144017 and fyear in (" + Fyear + "," + (Fyear + 1) + ")";

            return executeSQl(strSql, ref webexception);
        }
        /// <summary>
        /// The narrowest variant: both years, rowid 2, comtext 2, a fixed moid, and strvalue other
        /// than the literal DEFAULT. Rows whose strvalue is NULL are dropped too, because a
        /// &lt;&gt; comparison with NULL is never true in SQL.
        /// </summary>
        public DataSet GetPendingJson4(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + @" and premiseid=" + PremiseId + @" and rowid=2 and comtext=2 and strvalue<>'DEFAULT' and moid=2144019 and fyear in (" + Fyear + "," + (Fyear + 1) + ")";

            return executeSQl(strSql, ref webexception);
        }


        /// <summary>
        /// All tableid 9 rows of the form for the assessee, premise and year. The last stage of
        /// ConvertJsonToBase64 reads the same rows for Annexure1, except those still holding
        /// DEFAULT.
        /// </summary>
        public DataSet GetGSTR9Json(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR9Json"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @"
and fyear=" + Fyear + " and tableid=9";
            return executeSQl(strSql, ref webexception);
        }
        /// <summary>
        /// Same key, GetGSTR9Json, as the method above but a different slice: rowid 10 or 11 with
        /// commntl 1 and comtext 3, instead of the tableid filter.
        /// </summary>
        public DataSet GetGSTR9JsonNew(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR9Json"] = @"Select * from AN_Information where FormTypeId=" + (int)objFormType + " and assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @"
and fyear=" + Fyear + " and rowid  in (10,11) and  commntl=1 and comtext=3";
            return executeSQl(strSql, ref webexception);
        }

        /// <summary>
        /// Form rows plus the PREMISES rows for the same assessee, premise and year, as tables
        /// GetAnnexureData and GetAnnexureData1.
        /// </summary>
        public DataSet GetAnnexureData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            strSql = dicQueries.GetDictionary();
            DataSet _dsResult = new DataSet();

            strSql["GetAnnexureData"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType;

            // PREMISES is matched on Financialyear, its name for the year column.
            strSql["GetAnnexureData1"] = @"Select * from PREMISES where assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @"
                            and Financialyear=" + Fyear + "";

            return executeSQl(strSql, ref webexception);

        }

        /// <summary>
        /// A single read from AN_Information_auto with the usual four filters; no other source is
        /// read.
        /// </summary>
        public DataSet GetAnnexureAutoData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            strSql = dicQueries.GetDictionary();
            DataSet _dsResult = new DataSet();
            strSql["GetAnnexureAutoData"] = @"Select * from AN_Information_auto 
                                            where assesseeId=" + AssesseeId + @"
                                            and premiseid=" + PremiseId + @"
                                            and fyear=" + Fyear + @" and FormTypeId=" + (int)objFormType;

            return executeSQl(strSql, ref webexception);

        }

        /// <summary>
        /// Reads the expense statement rows and the AN_ITC_Information rows for the assessee,
        /// premise and year across all form types, as tables GetExpenseWiseReportData and
        /// GetExpenseWiseReportData1.
        /// </summary>
        public DataSet GetExpenseWiseReportData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();

            strSql["GetExpenseWiseReportData"] = @"SELECT * FROM AN_EXPENSE_STATEMENT_DATA where assesseeId=" + AssesseeId + @""
            + @" and premiseid=" + PremiseId + @"
            and fyear=" + Fyear + @"";

            strSql["GetExpenseWiseReportData1"] = @"SELECT * FROM AN_ITC_Information where assesseeId=" + AssesseeId + @"
            and premiseid=" + PremiseId + @"
            and fyear=" + Fyear + @"";

            return executeSQl(strSql, ref webexception);
        }

        /// <summary>
        /// Reads the tableid 0 rows for one form and return type from both an_information and
        /// an_information_auto, each ordered by rowid.
        /// </summary>
        public DataSet GetratewisedataData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetratewisedataData"] = @"Select * from an_information 
                                            where assesseeId=" + AssesseeId + @"
                                                and premiseid=" + PremiseId + @"
                                                and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType + @"
                                                and returntypeid=" + (int)objReturnType + @"
                                                and tableid = 0
                                                order by rowid";

            // Same filters and ordering on the _auto source, so both tables list rows by ascending
            // rowid.
            strSql["GetratewisedataData1"] = @"Select * from an_information_auto 
                                            where assesseeId=" + AssesseeId + @"
                                                and premiseid=" + PremiseId + @"
                                                and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType + @"
                                                and returntypeid=" + (int)objReturnType + @"
                                                and tableid = 0
                                                order by rowid";


            return executeSQl(strSql, ref webexception);
        }


        /// <summary>
        /// All form rows plus the rowid 5 and 6 projection, keyed GetAllTableData and
        /// GetAnnexureData4.
        /// </summary>
        public DataSet GetAllTableData_AnnualReport(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, string cellindexes, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetAllTableData"] = @"Select * from AN_Information 
                                            where assesseeId=" + AssesseeId + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @"
                                                and FormTypeId=" + (int)objFormType;

            // The projection filters by premise and year only, so it spans every form and assessee
            // of the premise for that year.
            strSql["GetAnnexureData4"] = @"Select moid ,columnname,avalue from AN_Information 
                                            where premiseid=" + PremiseId + " and fyear=" + Fyear + @" and rowid in(5,6)";

            return executeSQl(strSql, ref webexception);
        }

        /// <summary>
        /// Rows of one fixed form type id for the assessee, premise and year. The statement is
        /// stored under the key GetPendingJson, like the pending-JSON readers.
        /// </summary>
        public DataSet GetGSTR9OtherReversals(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();
            strSql = dicQueries.GetDictionary();
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=2145993 and assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @"
and fyear=" + Fyear;
            return executeSQl(strSql, ref webexception);
        }


        /// <summary>
        /// Base64-encodes stored strvalue text and writes it back, in ten stages run one after
        /// another. Stages one and two read Annexure1 rows for Fyear under two moids. Stages three
        /// to nine read Annexure1 rows for Fyear + 1, with moids rising by one from 2144012 to
        /// 2144018. Each of these nine stages writes the encoded text into rows of form 2143995 for
        /// Fyear, matched by rowid, comtext and moid. Stage ten re-encodes Annexure1 tableid 9 rows
        /// in place. The return value is Result as left by the last stage that ran.
        /// </summary>
        public bool ConvertJsonToBase64(long AssesseeId, long PremiseId, int Fyear, string DbName, ref BrasatiaException.BrasatiaException webexception)
        {
            // Result gates every stage after the first. Each later block runs only while Result is
            // true, so once it becomes false all remaining stages are skipped.
            bool Result = false;

            DataSet _dsjsonArray = new DataSet();

            strSql = dicQueries.GetDictionary();
            // Stage one is narrower than the rest, because it also requires rowid 2 and comtext 4.
            strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @" and rowid=2 and comtext=4 and moid=2144010";

            _dsjsonArray = executeSQl(strSql, ref webexception);

            // When this select leaves any state other than Error1100, Result stays false and every
            // later stage is skipped.
            if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
            {
                // Clears the state left by the select, so the check after ExecuteNormal reflects
                // the update batch.
                Functions.ResetError(webexception);
                ArrayList array = new ArrayList();

                // The table is read under the key the select was stored with. An empty result
                // builds no statements, and ExecuteNormal is still called with the empty list.
                foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                {
                    // Convert.ToString turns a DBNull strvalue into an empty string before
                    // encoding.
                    string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"])); 

                    // Inserting at array.Count appends, so statements keep row order. Each UPDATE
                    // targets the fixed form type 2143995 for the same assessee, premise and
                    // Fyear, with rowid, comtext and moid copied from the source row.
                    // Convert.ToInt32 throws InvalidCastException if moid is DBNull.
                    array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                        " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                        " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                        ");
                }

                // Points the instance's connection fields at DbName before writing. The select
                // above ran before this switch, so only the update batch is sent after DbName is
                // applied. For a database type other than MySql or Oracle, neither branch runs and
                // the fields keep their values.
                if (AppDatabasetype == DbType.MySql)
                {

                    bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                    mdl_dbname = DbName;
                    mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                }
                else if (AppDatabasetype == DbType.Oracle)
                {
                    mdl_dbname = DbName;
                    bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                    SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                }


                // Result takes ExecuteNormal's return value and is then forced to true when the
                // state reads Error1100, so the error state overrides the return value.
                Result = ExecuteNormal(array, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Result = true;
                }
            }


            // Stage two repeats stage one's steps for another moid in Fyear, without the rowid and
            // comtext limits. ResetError first clears whatever the previous stage left in
            // webexception.
            if (Result == true)
            {

                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + Fyear + @" and moid=2144011";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                // From this stage on, a failed select leaves Result true from the stage before, so
                // the chain goes on. It stops only when ExecuteNormal returns false and the state
                // is not Error1100.
                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                           " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                           " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }

                    if (AppDatabasetype == DbType.MySql)
                    {

                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }
                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }



            // Stage three reads Annexure1 rows from Fyear + 1, while the UPDATE still matches
            // fyear=Fyear, so next-year source rows are written into the current-year rows of form
            // 2143995. Example: Fyear 2018 reads fyear=2019 and writes where fyear=2018.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144012";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        // Same UPDATE shape as stage one. Between stages only the moid copied from
                        // the source rows changes.
                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                          " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                          " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }

                    // The connection is applied again in every stage rather than once, so each
                    // stage's ExecuteNormal runs right after DbName has been set.
                    if (AppDatabasetype == DbType.MySql)
                    {

                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }

                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }



            // Stage four: the next moid, read from Fyear + 1 and written to Fyear.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144013";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }

                    if (AppDatabasetype == DbType.MySql)
                    {

                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }
                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }



            // Stage five: the next moid, read from Fyear + 1.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144014";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }


                    if (AppDatabasetype == DbType.MySql)
                    {

                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }
                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }



            // Stage six: the next moid, read from Fyear + 1.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144015";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }

                    if (AppDatabasetype == DbType.MySql)
                    {

                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }

                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }


            // Stage seven: the next moid, read from Fyear + 1.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144016";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }

                    if (AppDatabasetype == DbType.MySql)
                    {
                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }
                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }



            // Stage eight: the next moid, read from Fyear + 1.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144017";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }

                    if (AppDatabasetype == DbType.MySql)
                    {

                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }
                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }



            // Stage nine, the last of the Fyear + 1 stages, using the highest moid in the
            // sequence.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();
                strSql["GetPendingJson"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + @" and moid=2144018";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    foreach (DataRow dr in _dsjsonArray.Tables["GetPendingJson"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        array.Insert(array.Count, @"

                            UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=2143995 and premiseid=" + PremiseId + "  and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                          ");
                    }


                    if (AppDatabasetype == DbType.MySql)
                    {
                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }

                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }


            // Stage ten reads the tableid 9 rows of Annexure1 for Fyear that do not hold DEFAULT
            // and writes back into Annexure1 itself, replacing each strvalue with its encoding.
            // Because the DEFAULT filter is the only condition on strvalue, a second run encodes
            // the already-encoded text again.
            if (Result == true)
            {
                Functions.ResetError(webexception);
                strSql = dicQueries.GetDictionary();

                strSql["GetGSTR9Json"] = @"Select * from AN_Information where FormTypeId=" + (int)FormType.Annexure1 + " and assesseeid=" + AssesseeId + " and premiseid=" + PremiseId + @"
and fyear=" + Fyear + " and tableid=9 and strvalue!='DEFAULT'";

                _dsjsonArray = executeSQl(strSql, ref webexception);

                if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                {
                    Functions.ResetError(webexception);
                    ArrayList array = new ArrayList();

                    // Read under GetGSTR9Json, the key this stage stored its statement with,
                    // rather than GetPendingJson.
                    foreach (DataRow dr in _dsjsonArray.Tables["GetGSTR9Json"].Rows)
                    {
                        string strvalue = Jsonprotector.Base64Encode(Convert.ToString(dr["strvalue"]));

                        // Unlike stages one to nine, the target form type is Annexure1, the same
                        // as the source.
                        array.Insert(array.Count, @"

                        UPDATE AN_Information SET strvalue='" + strvalue + @"' where FormTypeId=" + (int)FormType.Annexure1 + "  and premiseid=" + PremiseId + " and assesseeid=" + AssesseeId +
                     " and fyear=" + Fyear + " and rowid=" + Convert.ToString(dr["rowid"]) +
                     " and comtext=" + Convert.ToString(dr["comtext"]) + " and moid=" + Convert.ToInt32(dr["moid"]) + @"
                        ");
                    }


                    if (AppDatabasetype == DbType.MySql)
                    {
                        bool mySQLConn = GSTUtilities.Functions.GoToAssessee(DbName);
                        mdl_dbname = DbName;
                        mysqlcon = clsCore.Core.MySQLCon.InitMySQL(DbName);
                    }
                    else if (AppDatabasetype == DbType.Oracle)
                    {
                        mdl_dbname = DbName;
                        bool bConn = GSTUtilities.Functions.gotoassessee(mdl_dbname);
                        SqlDbUtil = PLHelper.DBConnection.InitOracle(mdl_dbname);

                    }

                    Result = ExecuteNormal(array, ref webexception);

                    if (Functions.GetErrorName(Functions.GetErrorcontrol(webexception)) == Errors.Error1100)
                    {
                        Result = true;
                    }
                }
            }
            // Result as left by the last stage that ran. True means every stage reached ended with
            // Result true.
            return Result;
        }

        /// <summary>
        /// First 25 rows of one fixed form, moid and table 27 for the current year. rownum&lt;=25
        /// caps the count with no order by, so which 25 rows come back is decided by the database.
        /// </summary>
        public DataSet GetGSTR1B2BDataCurrYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR1B2BDataCurrYear"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
                                                    and premiseid=" + PremiseId + " and fyear=" + Fyear + " and moid=2208040 and tableid=27 and rownum<=25";

            return executeSQl(strSql, ref webexception);

        }
        /// <summary>
        /// Same slice for Fyear + 1, also capped at 25 rows.
        /// </summary>
        public DataSet GetGSTR1B2BDataNextYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR1B2BDataNextYear"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + " and moid=2208040 and tableid=27 and rownum<=25";


            return executeSQl(strSql, ref webexception);

        }
        /// <summary>
        /// Both years, two moids, and tables 33 and 120 in one table with no row cap.
        /// </summary>
        public DataSet GetGSTR1CDNRData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR1CDNRData"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
and premiseid=" + PremiseId + " and fyear in (" + Fyear + "," + (Fyear + 1) + ") and moid in (2208040,2208050) and tableid in (33,120)";


            return executeSQl(strSql, ref webexception);

        }

        /// <summary>
        /// Both years, the same two moids and thirteen table ids, with no row cap.
        /// </summary>
        public DataSet GetGSTR1SummaryData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR1SummaryData"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
and premiseid=" + PremiseId + " and fyear in (" + Fyear + "," + (Fyear + 1) + ") and moid in (2208040,2208050) and tableid in (27,29,33,34,120,122,124,140,141,142,143,144,145)";


            return executeSQl(strSql, ref webexception);

        }



        /// <summary>
        /// Current-year first 25 rows of table 120 under another moid. The statement is stored
        /// under GetGSTR1B2BDataCurrYear, so the result table carries that name rather than one
        /// matching this method.
        /// </summary>
        public DataSet GetGSTR2ADataCurrYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR1B2BDataCurrYear"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
                                                    and premiseid=" + PremiseId + " and fyear=" + Fyear + " and moid=2208060 and tableid=120 and rownum<=25";


            return executeSQl(strSql, ref webexception);

        }
        /// <summary>
        /// Next-year counterpart, keyed GetGSTR2ADataNextYear to match its method.
        /// </summary>
        public DataSet GetGSTR2ADataNextYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR2ADataNextYear"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
                                            and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + " and moid=2208060 and tableid=120 and rownum<=25";


            return executeSQl(strSql, ref webexception);

        }

        /// <summary>
        /// Same shape as GetGSTR2ADataCurrYear with a different moid, and again keyed
        /// GetGSTR1B2BDataCurrYear.
        /// </summary>
        public DataSet GetGSTR98ADataCurrYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR1B2BDataCurrYear"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
                                                    and premiseid=" + PremiseId + " and fyear=" + Fyear + " and moid=2208090 and tableid=120 and rownum<=25";


            return executeSQl(strSql, ref webexception);

        }
        /// <summary>
        /// Next-year counterpart with its own key, GetGSTR98ADataNextYear.
        /// </summary>
        public DataSet GetGSTR98ADataNextYear(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet _dsResult = new DataSet();

            strSql = dicQueries.GetDictionary();
            strSql["GetGSTR98ADataNextYear"] = @"Select * from AN_Information where FormTypeId=2147927 and assesseeid=" + AssesseeId + @"
                                                and premiseid=" + PremiseId + " and fyear=" + (Fyear + 1) + " and moid=2208090 and tableid=120 and rownum<=25";


            return executeSQl(strSql, ref webexception);

        }
    }
}

#endregion
