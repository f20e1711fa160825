/*
 * Passes 2A premise-list reads and cash-payable inserts to the remote client. In the premise-list
 * methods the out exception comes before the filter arguments, and the remote calls take their ref
 * exception in that same leading position. Each remote call fills a local BrasatiaException, which
 * then becomes the caller's out value.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_GetAll2ASingleClick_BLL, joined to the server object's members.</summary>
    public partial class GST_GetAll2ASingleClick_BLL
    {
        static class GST_GetAll2ASingleClick_DALC
        {
            /// <summary>
            /// The out parameter sits before formType, Fyear and MonthId, so callers supply these
            /// after out webexception.
            /// </summary>
            public static DataSet GetAll2APremiseMaster(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception, string formType, int Fyear, int MonthId)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_Get2ASingleClick_DALC_GetPremiseMaster(ref e, formType, Fyear, MonthId);
                // The caller receives the exception instance passed through the remote call, not
                // the one created at method entry.
                webexception = e;
                return result;
            }
            /// <summary>
            /// Same as GetAll2APremiseMaster, but userID narrows the list to premises assigned to
            /// that user.
            /// </summary>
            public static DataSet GetAssigned2APremiseMaster(GetRemotClassObject remoteClient, long userID, out BrasatiaException.BrasatiaException webexception, string formType, int Fyear, int MonthId)
            {
                webexception = new BrasatiaException.BrasatiaException();
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST_Get2ASingleClick_DALC_GetAssignedPremiseMaster(userID, ref e, formType, Fyear, MonthId);
                webexception = e;
                return result;
            }
        }
        /// <summary>
        /// A separate nested holder for the cash-payable insert, reached by its own name within the
        /// partial class.
        /// </summary>
        static class GST_CashPayable_DALC
        {
            /// <summary>
            /// Sends the bytes straight to the remote insert and lets it fill webexception by
            /// reference.
            /// </summary>
            public static bool InsertData(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CashPayable_DALC_Insert(bData, ref webexception);
            }
        }
    }
}
