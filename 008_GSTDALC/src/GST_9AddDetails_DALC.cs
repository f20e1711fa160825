/*
 * Reads additional-details and per-section return data through base.GetData, and also writes,
 * reads and deletes files on disk. The two data methods build one ACTION_TYPE string from the
 * assessee, premise and year, and they log and swallow exceptions, returning whatever DataSet they
 * hold at that point. The file methods work on the path they are given and share no state with the
 * data methods. Each file method reports failure through its return value: false from WriteFile or
 * RemoveFile, and null from ReadFile.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using System.IO;
using Support;

namespace GSTDALC
{
    public partial class GST_9AddDetails_DALC : BaseDALC
    {
        /// <summary>
        /// Replaced on every data call with a fresh set from GetProcedureParams, so calls on one
        /// instance must not overlap.
        /// </summary>
        Dictionary<string, string> htParams;

        public GST_9AddDetails_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get  additional details
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // No month is sent here; the query is keyed only by assessee, premise and
                // financial year.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.GetAdditionalDetails
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear);
                ds = base.GetData(this, htParams, ref webexception);


                ActivityLogger.LogTrace(BrasatiaError, "Additional Details");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Additional Details");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }

        /// <summary>
        /// This function is used to Get All 9A Data
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetDataBySection(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, ReturnType objReturnType, ReturnModule objReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // Both enums are cast to int and appended as digits, so the stored procedure gets
                // their numeric values.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.GetDataForAnotherPremise
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                    + PARAM_RETURN_PREPARATION.RETURN_TYPE_ID + (int)objReturnType
                    + PARAM_RETURN_PREPARATION.RETURN_MODULE_TYPE + (int)objReturnModule);


                ds = base.GetData(this, htParams, ref webexception);


                ActivityLogger.LogTrace(BrasatiaError, "Fill ALL 9A Section");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Fill ALL 9A Section");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }

        /// <summary>
        /// This function is used to Write File 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>bool</returns>
        public bool WriteFile(string FilePath, byte[] FileContent, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturnValue = false;
            try
            {
                // A null FileContent skips every step and returns false, so any existing file at
                // FilePath is left untouched.
                if (FileContent != null)
                {
                    //Deletes the file before uploading 
                    if (File.Exists(FilePath))
                    {
                        // The old file is removed before the new write; if a later step fails, the
                        // earlier file is already gone.
                        File.Delete(FilePath);
                    }

                    try
                    {
                        // Built on the file path so that Parent yields the folder that must exist
                        // before the stream can be opened.
                        System.IO.DirectoryInfo fileInfo = new System.IO.DirectoryInfo(FilePath);


                        if (!Directory.Exists(fileInfo.Parent.ToString()))
                        {
                            // CreateDirectory also creates any missing ancestor folders in the
                            // chain.
                            DirectoryInfo dir = Directory.CreateDirectory(fileInfo.Parent.ToString());
                        }


                        // FileMode.Create truncates or creates the file, so the bytes written are
                        // the whole of the new content.
                        BinaryWriter bw = new BinaryWriter(new FileStream(FilePath, FileMode.Create, FileAccess.Write));
                        bw.Write(FileContent);
                        bw.Close();
                        // Resets attributes such as read-only, so a later RemoveFile or WriteFile
                        // can delete the file.
                        File.SetAttributes(FilePath, FileAttributes.Normal);
                        blnReturnValue = true;
                        ActivityLogger.LogTrace(webexception, "Write File");
                    }
                    catch (Exception oex)
                    {
                        // Write errors are logged to the caller's webexception, unlike the other
                        // methods, which log to BrasatiaError.
                        blnReturnValue = false;
                        ActivityLogger.LogTrace(webexception, "Write File");
                        ErrorLogger.LogError(webexception, "ERROR occurred while writing a file \n" + ExceptionFormatter.DisplayFormattedException(oex));
                    }

                }
            }
            catch (Exception ex)
            { }
            // A failure in the delete or exists step lands in the outer catch, which logs nothing
            // and leaves the result false.
            return blnReturnValue;
        }

        /// <summary>
        /// This function is used to Read  File 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>byte[]</returns>
        public byte[] ReadFile(string FilePath, ref BrasatiaException.BrasatiaException webexception)
        {
            byte[] blnReturnValue = null;
            try
            {
                // A missing file returns null without logging, the same result as a read failure.
                if (File.Exists(FilePath))
                {
                    BinaryReader br = new BinaryReader(new FileStream(FilePath, FileMode.Open, FileAccess.Read));
                    br.BaseStream.Position = 0;
                    // Convert.ToInt32 throws for a file longer than Int32.MaxValue bytes; the
                    // catch then logs the error and the method returns null.
                    blnReturnValue = br.ReadBytes(Convert.ToInt32(br.BaseStream.Length));
                    br.Close();
                    // These release calls run only after a successful read, not when the file is
                    // missing or the read fails.
                    ConnectionPoolCleaner.ClearAllPools();
                    ResourceReleaser.Release();
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Read File");
                ErrorLogger.LogError(BrasatiaError, "ERROR occurred while reading a file \n" + ExceptionFormatter.DisplayFormattedException(ex));
            }
            return blnReturnValue;
        }

        /// <summary>
        /// This function is used to Remove file
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>bool</returns>
        public bool RemoveFile(string FilePath, ref BrasatiaException.BrasatiaException webexception)
        {
            // This flag is set to true only when an existing file was deleted.
            bool blnReturnValue = false;
            try
            {
                // An absent file is not an error: the method returns false and logs nothing.
                if (File.Exists(FilePath))
                {
                    File.Delete(FilePath);
                    blnReturnValue = true;
                }
            }
            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Remove File");
                ErrorLogger.LogError(BrasatiaError, "ERROR occurred while remove a file \n" + ExceptionFormatter.DisplayFormattedException(ex));
            }
            return blnReturnValue;
        }
    }
}
