/*
 * Routes the e-way bill master operations of the e-way business classes to the server object. Each
 * instance method takes the GetRemotClassObject as an argument instead of holding it, so an
 * instance carries no state between calls. Every call builds a fresh BrasatiaException and lets
 * the server fill it. It then overwrites the caller's ref WebtelException with the converted
 * value, so whatever the caller passed in is discarded.
 */
using System;
using System.Data;
using GSTBLL;

namespace GSTDALC
{
    /// <summary>The e-way bill master receiver of GST_EwayBillCons_BLL and GST_EwayBillNBulk_BLL, joined to the server object's members. The business classes construct it
    /// by this name (as GSTDALC.GST_EwayBillCon_DALC or through their using GSTDALC), so it stands in that namespace, inside this assembly.</summary>
    internal sealed class GST_EwayBillCon_DALC
    {
        /// <summary>
        /// Insert and Update both go to the bulk master members
        /// Gst_EwayBillbulkmaster_DALC_Insertgst and Gst_EwayBillbulkmaster_DALC_Update, and both
        /// take the record as a byte payload.
        /// </summary>
        public bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Gst_EwayBillbulkmaster_DALC_Insertgst(bData, ref e);
            // Assigned even when the server reports no error, so a caller must inspect the
            // converted carrier rather than rely on the value it passed in.
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public bool Update(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.Gst_EwayBillbulkmaster_DALC_Update(bData, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// Fyear and MonthId are plain integers forwarded in the same order. The server decides the
        /// layout of the returned invoice number DataSet.
        /// </summary>
        public DataSet GetInvNoEWayBilltMaster(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_EwayBillBulkMaster_DALC_GetInvNo_EWayBillMaster(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// InvoiceId is forwarded as a string, with no parsing or validation in this method.
        /// </summary>
        public bool DeleteewaybillByInvoiceId(GetRemotClassObject remoteClient, string InvoiceId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.ewaybill_DALC_DeleteewaybillByInvoiceId(InvoiceId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// Writes an e-way bill number and date against the record picked by id within the
        /// assessee, premise, year and month. The date travels as a string, so its format must
        /// match what the server expects.
        /// </summary>
        public bool UpdateEwayBiilNoAndDate(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, string EwayBillNo, string EwayBillDate, long id, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.UpdateEwayBiilNoAndDate(AssesseeId, PremiseId, Fyear, MonthId, EwayBillNo, EwayBillDate, id, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// The user name and password are forwarded as strings to the server member of the same
        /// name, and this method keeps no copy of them.
        /// </summary>
        public bool UpdateEwayuserNameAndPassword(GetRemotClassObject remoteClient, string UserName, string UserPassword, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            bool result = remoteClient.UpdateEwayuserNameAndPassword(UserName, UserPassword, AssesseeId, PremiseId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public DataSet Getgst_ewaybillconsmaster(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GST_gst_ewaybillconsmaster_DALC_Getgst_ewaybillconsmaster(AssesseeId, PremiseId, Fyear, MonthId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// Transporter reads are scoped by assessee and premise only. GetTransporterVehicleNo
        /// narrows them further by transporterID, which is a string.
        /// </summary>
        public DataSet GetTransporterNameAndID(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GetTransporterNameAndID(AssesseeId, PremiseId, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        public DataSet GetTransporterVehicleNo(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, string transporterID, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.GetTransporterVehicleNo(AssesseeId, PremiseId, transporterID, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
        /// <summary>
        /// The check's outcome comes back as a DataSet rather than a bool, so the caller reads it
        /// from the rows. ApiCode is forwarded unchanged.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayAPI(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int ApiCode, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
            DataSet result = remoteClient.CheckUseridAndPasswordOFEwayAPI(AssesseeId, PremiseId, ApiCode, ref e);
            webexception = ExceptionCarrier.AsWebtel(e);
            return result;
        }
    }
}
