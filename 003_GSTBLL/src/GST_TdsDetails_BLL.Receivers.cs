/*
 * Relays TDS detail inserts, updates and queries from GST_TdsDetails_BLL to the server object.
 * Each receiver makes a fresh BrasatiaException, lets the server fill it through ref, and converts
 * it with ExceptionCarrier.AsWebtel for the caller's WebtelException out parameter. Nothing is
 * checked or reshaped on the way.
 */
using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server receiver of GST_TdsDetails_BLL, joined to the server object's members.</summary>
    public partial class GST_TdsDetails_BLL
    {
        static class objGST_TdsDetails_DALC
        {
            public static bool InsertTDSDetails(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Inserts go to the server's InsertRegMaster member and updates to
                // UpdateTDSDetails; both take the record as a byte buffer.
                bool result = remoteClient.GST_TDSDetails_DALC_InsertRegMaster(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static bool UpdateTDSDetails(GetRemotClassObject remoteClient, byte[] bData, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_TdsDetails_DALC_UpdateTDSDetails(bData, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetDataTdsDetailsForDeposit(GetRemotClassObject remoteClient, int Fyear, int MonthId, double Assesseeid, double PremiseId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Year and month come before assessee and premise here. Because an int converts to
                // double implicitly, passing the arguments in the order of the receivers below,
                // with a year where an id goes, would still compile.
                DataSet result = remoteClient.GST_GetTdsDetailsForDeposit(Fyear, MonthId, Assesseeid, PremiseId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetPurchaseList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, double PartyMasterId, int Fyear, int MonthId, string InvList, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // InvList is one string handed on unchanged, so any list format inside it is set
                // between caller and server.
                DataSet result = remoteClient.DALC_GetPurchaseList(AssesseeId, PremiseId, PartyMasterId, Fyear, MonthId, InvList, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetTDSDetailsByContractNo(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, double PartyMasterId, int Fyear, int MonthId, string Contract_no, string InvList, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Takes the purchase-list arguments in the same order and adds Contract_no just
                // before InvList.
                DataSet result = remoteClient.GetDataGST_TDSDetailsByContractNo(AssesseeId, PremiseId, PartyMasterId, Fyear, MonthId, Contract_no, InvList, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetTDSDetailsById(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                // Assessee and premise come first and year and month after them, the reverse of
                // the deposit query above. Both orders compile for the same values.
                DataSet result = remoteClient.GetDataGST_TDSDetailsById(AssesseeId, PremiseId, Fyear, MonthId, Id, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
            public static DataSet GetTDSDetailsList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GetDataGST_TDSDetailsList(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = ExceptionCarrier.AsWebtel(e);
                return result;
            }
        }
    }
}
