/*
 * Forwards the certificate B1 address reads, data reads, inserts and delete-flag updates of
 * GST_CertificateB1_BLL to the remote GST_CertificateB1Master_DALC_* members. Reads key on
 * assessee and premise as double values, and the data read adds FYear and AuditorId. Inserts send
 * a byte[] payload. Every method sets its out exception to a new instance before the remote call
 * takes it by ref.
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
    /// <summary>The server receivers of GST_CertificateB1_BLL, joined to the server object's members.</summary>
    public partial class GST_CertificateB1_BLL
    {
        sealed class GST_CertificateB1_DALC
        {
            public DataSet GST_CertificateB1_GetAddress(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CertificateB1Master_DALC_GetAddress(Assesseeid, PremiseId, ref webexception);
            }
            /// <summary>
            /// AuditorId is a long while the assessee and premise keys are double; all four values
            /// go through unchanged.
            /// </summary>
            public DataSet GST_CertificateB1_GetData(GetRemotClassObject remoteClient, double Assesseeid, double PremiseId, int FYear, long AuditorId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CertificateB1Master_DALC_GetData(Assesseeid, PremiseId, FYear, AuditorId, ref webexception);
            }
            public bool GST_CertificateB1_Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CertificateB1Master_DALC_Insert(bData, ref webexception);
            }
            /// <summary>
            /// Passes CertificateId and DelFlag through unchanged; what each DelFlag value does is
            /// up to the remote member.
            /// </summary>
            public bool UpdateDelFlag(GetRemotClassObject remoteClient, long CertificateId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_CertificateB1Master_DALC_UpdateDelFlag(CertificateId, DelFlag, ref webexception);
            }
        }
    }
}
