/*
 * Builds SQL text for party and invoice lookups used by the purchase register, runs it through the
 * inherited ObjDbCntrl or ObjDataOpCntrl, and returns a DataSet, a bool or a flag. Each query
 * method refills the shared lstQuery dictionary, one entry per statement, and hands it to
 * ObjDbCntrl.Get in a single call. Filter values such as CompanyId, supplier, premise, month and
 * year are concatenated straight into the SQL text. Every method logs a call message on success;
 * on an exception it logs a failure and the inner exception, then returns whatever result it
 * holds.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;
using BrasatiaException;
using Oracle.ManagedDataAccess.Types;
using GSTUtility;
using RegistrationCommn;
using GSTEntity;

namespace GSTDALC
{
    [Serializable()]
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Maps a query key to its SQL. Each query method replaces the dictionary at its start, so
        /// no keys carry over from an earlier call. Check2AInvoiceexist reads the returned table
        /// under that key, "GetInvoiceData".
        /// </summary>
        private Dictionary<string, string> lstQuery;

        public PurchageRegisterMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Returns parties of the current company that are not marked for deletion and whose
        /// TIN_NO, TRN_NO and G_S_T_N are all null, with their GST state code and name and a single
        /// address column.
        /// </summary>
        public DataSet GetDataPartylist(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet oDataSet = new DataSet(); lstQuery = new Dictionary<string, string>();
            try {
                // The two statements differ. In the IsSpring form, the state joins on
                // STATE_GST_MASTER_ID to GID and the address is BADDRESS, BADDRESS1 and BADDRESS2
                // joined by spaces. The other form joins on the party's Badd_State_gst_cd, builds
                // the address from Baddress3, Baddress2 and Baddress1 joined by " ,", and also
                // requires MST_GSTIN to be non-null.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.IsSpring)
	                  lstQuery.Add("GetDataPartylist", "SELECT  SGM.STATE_GST_CD as STATE_GST_CD,SGM.STATE_GST_NAME as STATE_GST_NAME,PRIMARY_CONTACT_NO, CONTACT_EMAIL_ADRESS,CONTACT_FAX_NO,MST_GSTIN,PARTY_ID,PN.SALUTATION AS SALUTATION,CONTACT_PERSON,PN.FIRST_NAME AS PARTY_NAME,(IFNULL(PN.BADDRESS, '') + ' ' + IFNULL(PN.BADDRESS1, '') + ' ' + IFNULL(PN.BADDRESS2, '')) AS ADDRESS, PN.COUNTRY as COUNTRY, PN.STATE as state,PN.DISTRICT as city,PN.PINCODE as pincode,PN.PAN_NO AS PAN_NO,PN.CST_NO as CST_NO FROM party_master AS PN INNER JOIN state_gst_master AS SGM ON PN.STATE_GST_MASTER_ID = SGM.GID INNER JOIN UNIT_MASTER AS m ON m.Company_ID=pn.Company_ID WHERE(TIN_NO IS NULL) AND (PN.COMPANY_ID =" + CompanyId + ") AND (TRN_NO IS NULL) AND (G_S_T_N IS NULL) And PN.MARK_FOR_DELETE='F'");
                else
                  lstQuery.Add("GetDataPartylist", "SELECT SGM.STATE_GST_CD as STATE_GST_CD,SGM.STATE_GST_NAME as STATE_GST_NAME,PRIMARY_CONTACT_NO, CONTACT_EMAIL_ADRESS,CONTACT_FAX_NO,MST_GSTIN,PARTY_ID,PN.SALUTATION AS SALUTATION,CONTACT_PERSON,PN.FIRST_NAME AS PARTY_NAME,(IFNULL(pn.Baddress3, '') + ' ,' + IFNULL(pn.Baddress2, '') + ' ,' + IFNULL(pn.Baddress1, '')) as Address, PN.COUNTRY as country, PN.STATE as state,PN.DISTRICT as city,PN.PINCODE as pincode,PN.PAN_NO AS PAN_NO,PN.CST_NO as CST_NO FROM ((PARTY_MASTER AS PN INNER JOIN STATE_GST_MASTER AS SGM ON (PN.Badd_State_gst_cd = SGM.STATE_GST_CD)) INNER JOIN UNIT_MASTER AS m ON m.Company_ID=pn.Company_ID) WHERE(TIN_NO IS NULL) AND (PN.COMPANY_ID =" + CompanyId + ") AND (TRN_NO IS NULL) AND (G_S_T_N IS NULL) And MST_GSTIN is Not Null And PN.MARK_FOR_DELETE='F'");
                // webexception is passed by reference so the data layer can report errors through
                // it as well as by throwing.
                oDataSet = ObjDbCntrl.Get(this, lstQuery, ref   webexception);
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + GSTConstant.MethodCall);
            } catch (Exception ex) {
                // The failure path does not rethrow. A caller gets back the DataSet as it stood,
                // which is the empty one created above if Get never returned.
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + " failed");
                ObjLog.Error(BrasatiaError, ex.InnerException);
            }
            return oDataSet;
        }

        public bool DeletePurchageRegister(ref BrasatiaException.BrasatiaException webexception)
        {
            // Stays false unless ExecuteNonQuery returns true without throwing. Any exception also
            // yields false.
            bool Isuccess = false;
            string Query = "";
            try {
                Query = "delete from invoice_detail where invoice_id=@invoiceid";
                Isuccess = ObjDataOpCntrl.ExecuteNonQuery(Query, ref   webexception);
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + GSTConstant.MethodCall);
            } catch (Exception ex) {
                Isuccess = false;
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + " failed");
                ObjLog.Error(BrasatiaError, ex.InnerException);
            }
            return Isuccess;
        }

        /// <summary>
        /// Loads one invoice header and its detail lines. For example, InvoiceId 105 gives "where
        /// gid=105" and "Where Invoice_Id=105".
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet oDataSet = new DataSet(); lstQuery = new Dictionary<string, string>();
            try {
                lstQuery.Add("GetInvoiceData", "SELECT * FROM Invoice where gid=" + InvoiceId + "");
                lstQuery.Add("GetInvoiceList", "SELECT Id.* FROM Invoice_Detail as Id  Where Invoice_Id=" + InvoiceId + "");
                oDataSet = ObjDbCntrl.Get(this, lstQuery, ref   webexception);
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + GSTConstant.MethodCall);
            } catch (Exception ex) {
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + " failed");
                ObjLog.Error(BrasatiaError, ex.InnerException);
            }
            return oDataSet;
        }

        /// <summary>
        /// Parameter order here is supplier, premise, month, year. GetInvoicelist takes the year
        /// before the month, so callers of the two methods must not swap arguments.
        /// </summary>
        public DataSet GetInvoiceData2A(long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet oDataSet = new DataSet(); lstQuery = new Dictionary<string, string>();
            try {
                lstQuery.Add("GetInvoiceData", String.Concat("SELECT * FROM Invoice where Supplier_ID=", _AsseesseID, " And Premise_ID=", _PremiseID, " And Month_ID=", _MonthId, " And Fyear=", _Fyear, ""));
                // Adds the parent invoice Gid to each detail row so the lines can be matched back
                // to the headers from the first query.
                lstQuery.Add("GetInvoiceList", String.Concat("SELECT inv.Gid,id.* FROM Invoice_Detail as Id Inner Join invoice Inv On (id.Invoice_Id=inv.Gid) Where inv.Supplier_ID=", _AsseesseID, " And Premise_ID=", _PremiseID, " And Month_ID=", _MonthId, " And Fyear=", _Fyear, ""));
                oDataSet = ObjDbCntrl.Get(this, lstQuery, ref   webexception);
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + GSTConstant.MethodCall);
            } catch (Exception ex) {
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + " failed");
                ObjLog.Error(BrasatiaError, ex.InnerException);
            }
            return oDataSet;
        }

        /// <summary>
        /// Returns four result sets for one supplier, premise, year and month: invoice headers,
        /// their detail lines, matching TYPEDM rows and outward invoice rows with the header's
        /// Invoice_Last_Bal. The ids are doubles, so their text form goes into the SQL; 42.0
        /// becomes "42".
        /// </summary>
        public DataSet GetInvoicelist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet oDataSet = new DataSet(); lstQuery = new Dictionary<string, string>();
            try {
                lstQuery.Add("GetInvoiceData", "Select * From Invoice Where Supplier_ID=" + AsseseeId + " and Premise_ID=" + Premiseid + " " + "And Fyear=" + Fyear + " And Month_ID=" + Monthid + "");
                lstQuery.Add("GetInvoiceList", "Select inv.Gid,id.* From Invoice_Detail as Id Inner Join Invoice Inv On Id.Invoice_Id=Inv.Gid where inv.Supplier_ID =" + AsseseeId + " and Premise_ID=" + Premiseid + " " + "And Fyear=" + Fyear + " And Month_ID=" + Monthid + "");
                // The Transid filter is a fixed literal, so only rows with that transaction id
                // come back, whatever the other filters are.
                lstQuery.Add("Gettypedmdata", "Select * from TYPEDM where Transid=17 and Supplier_ID=" + AsseseeId + " and Premise_ID=" + Premiseid + " " + "And Fyear=" + Fyear + " And Month_ID=" + Monthid + "");
                lstQuery.Add("GetInvstatus", "Select Inw.*,Ivo.Invoice_Last_Bal from Invoice_Outward as Inw Inner Join Invoice as Ivo On Inw.Invoice_Id=Ivo.Gid  where Ivo.supplier_id=" + AsseseeId + " and Premise_ID=" + Premiseid + " " + "And Fyear=" + Fyear + " And Month_ID=" + Monthid + "");
                oDataSet = ObjDbCntrl.Get(this, lstQuery, ref   webexception);
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + GSTConstant.MethodCall);
            } catch (Exception ex) {
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + " failed");
                ObjLog.Error(BrasatiaError, ex.InnerException);
            }
            return oDataSet;
        }

        /// <summary>
        /// Runs only the header query from GetInvoicelist and reports whether it matched anything.
        /// </summary>
        public bool Check2AInvoiceexist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            bool ISsuccess = false;
            DataSet oDataSet = new DataSet(); lstQuery = new Dictionary<string, string>();
            try {
                lstQuery.Add("GetInvoiceData", "Select * From Invoice Where Supplier_ID=" + AsseseeId + " and Premise_ID=" + Premiseid + " " + "And Fyear=" + Fyear + " And Month_ID=" + Monthid + "");
                oDataSet = ObjDbCntrl.Get(this, lstQuery, ref   webexception);
                // Returns true only when the DataSet exists, holds a "GetInvoiceData" table and
                // that table has at least one row. A null DataSet, a missing table, zero rows or
                // an exception all give false.
                if (oDataSet != null)
                    if (oDataSet.Tables["GetInvoiceData"] != null) {
                        if (oDataSet.Tables["GetInvoiceData"].Rows.Count > 0)
                            ISsuccess = true;
                    }
                // The rows were only counted, so the reference is dropped before logging.
                oDataSet = null;
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + GSTConstant.MethodCall);
            } catch (Exception ex) {
                ObjLog.Info(BrasatiaError, MethodBase.GetCurrentMethod().Name + " failed");
                ObjLog.Error(BrasatiaError, ex.InnerException);
            }
            return ISsuccess;
        }
    }
}
