/*
 * Creates empty sale-register and report entities and forwards two report-side requests to the
 * remote object passed in. The insert converts between two exception types, while the list query
 * hands its BrasatiaException straight to the server.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receiver and entity makers of GST_SaleRegister_Rep_BLL, joined to the server object's members.</summary>
    public partial class GST_SaleRegister_Rep_BLL
    {
        GST_SaleRegisterMaster GetNewEntity_GST_SaleRegisterMaster() { return new GST_SaleRegisterMaster(); }
        GST_ItemwiseSaleRegister GetNewEntity_GST_ItemwiseSaleRegister() { return new GST_ItemwiseSaleRegister(); }
        GST_SaleRegisterMaster_Rep GetNewEntity_GST_SaleRegisterMaster_Rep() { return new GST_SaleRegisterMaster_Rep(); }
        GST_ItemwiseSaleRegister_Rep GetNewEntity_GST_ItemwiseSaleRegister_Rep() { return new GST_ItemwiseSaleRegister_Rep(); }

        static class SaleRegisterRepCalls
        {
            /// <summary>The queued sale-register rows go to the server's sale-register insert.</summary>
            public static bool InsertPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // The server insert takes a WebtelException by ref, so one is built for the call
                // and converted to the BrasatiaException this method exposes only after the server
                // has filled it.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.SaleRegisterMaster_DALC_InsertSaleRegisterMaster(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// Returns the server's invoice list for the given assessee, premise, year and month;
            /// no rows are filtered here.
            /// </summary>
            public static DataSet GetList(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_SaleRegister_Rep_DALC_GetInvoicelist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }
    }
}
