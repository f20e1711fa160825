/*
 * Builds stored-procedure call text for sale register and invoice-list data, runs it through
 * objBaseDALC.GetDataSet and returns the resulting DataSet. Each method replaces the shared
 * LstQuery dictionary, fills it with named query strings, executes them together and writes a
 * status code through WriteInDB. On an exception it writes strErr0002, logs the exception detail
 * and still returns dsSalesRegister rather than rethrowing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using WebtelException;
using GSTUtility;
using System.Data.OleDb;

namespace GSTDALC
{
   public partial class GST_SaleRegisterMasterEinv_DALC : BaseDALC
    {
       /// <summary>
       /// Replaced at the start of each method, so it holds only the queries of the latest call.
       /// </summary>
       private Dictionary<string, string> LstQuery;
       public GST_SaleRegisterMasterEinv_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }


        public DataSet GetInvoicelist(long AsseseeId, long Premiseid,  int Fyear ,int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet dsSalesRegister = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // Monthid above 12 uses the period procedure and passes @monthid to both calls;
                // otherwise @monthid is dropped and the year procedure is used, e.g. Monthid 5
                // gives pro_GetInvoicelistYear with only assessee, premise and year.
                if (Monthid > 12)
                {
                    // The two entries differ in @IsCheckIRN, 1 for InvoiceList and 0 for
                    // InvoiceListIRN.
                    LstQuery.Add("InvoiceList", "pro_GetInvoicelist @assesseeid=" + AsseseeId + ",@premiseid=" + Premiseid + ",@financialyear=" + Fyear + ",@monthid=" + Monthid + ",@IsCheckIRN=1");
                    LstQuery.Add("InvoiceListIRN", "pro_GetInvoicelistPeriod @assesseeid=" + AsseseeId + ",@premiseid=" + Premiseid + ",@financialyear=" + Fyear + ",@monthid=" + Monthid + ",@IsCheckIRN=0");
                }
                else
                {
                    LstQuery.Add("InvoiceList", "pro_GetInvoicelist @assesseeid=" + AsseseeId + ",@premiseid=" + Premiseid + ",@financialyear=" + Fyear + ",@IsCheckIRN=1");
                    LstQuery.Add("InvoiceListIRN", "pro_GetInvoicelistYear @assesseeid=" + AsseseeId + ",@premiseid=" + Premiseid + ",@financialyear=" + Fyear + ",@IsCheckIRN=0");
                }
                dsSalesRegister = objBaseDALC.GetDataSet(this, LstQuery, ref webexception);
                WriteInDB(WebtelError, Constants.constants.strErr0001);

            }
            catch (Exception e)
            {
                // If GetDataSet throws, the empty DataSet created above is returned.
                WriteInDB(WebtelError, Constants.constants.strErr0002);
                objGSTApplicatationClass.Logger.writeLine(WebtelError, ExceptionDetail.getString(e));

            }

            return dsSalesRegister;
        }


        public DataSet GetSaleRegisterMasterData(long AsseseeId, long Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            DataSet dsSalesRegister = new DataSet();
            
            LstQuery = new Dictionary<string, string>();

            try
            {
                // True for Fyear 2022 with Monthid 1 to 3, or any Fyear above 2022; e.g. Fyear
                // 2022 with Monthid 4 adds no query.
                if((Fyear == 2022 && (Monthid == 1 || Monthid == 2 || Monthid == 3)) || Fyear > 2022)
                {
                    LstQuery.Add("procName", "pro_GetSaleRegistereInvStatusUpdate @assesseeid=" + AsseseeId + ",@premiseid=" + Premiseid + ",@financialyear=" + Fyear + ",@monthid=" + Monthid);
                }
               
                // Runs even when the condition above left LstQuery empty.
                dsSalesRegister = objBaseDALC.GetDataSet(this, LstQuery, ref webexception);
               
                WriteInDB(WebtelError, Constants.constants.strErr0001);

            }
            catch (Exception e)
            {
                WriteInDB(WebtelError, Constants.constants.strErr0002);
                objGSTApplicatationClass.Logger.writeLine(WebtelError, ExceptionDetail.getString(e));

            }

            return dsSalesRegister;
        }

    }
}
