/*
 * Reads GSTR2 return data for one Fyear, MonthId, assessee and premise through objDalc from the
 * database named by ClientDBName, opening the client database, making one call and closing it, and
 * repeating while the user answers Retry to a socket-error dialog.
 */
using System;
using System.Security.Cryptography;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data;
using System.Xml.Serialization;
using System.Xml.Xsl;
using BrasatiaException;
using GSTEntity;
using GSTDALC.GSTR1;


namespace GSTBLL
{
    public partial class GSTR2Return_BLL : bll_UtilFunction
    {
        #region GSTR2A_RETURN

        private BrasatiaException.BrasatiaException ex;
      
        /// <summary>
        /// Answer from the last socket-error dialog, tested as the loop condition in
        /// GetDataGSTR2Return.
        /// </summary>
        private DialogResult dr;

        /// <summary>
        /// Returns the DataSet from GetGSTR2ReturnData, or an empty DataSet when an exception ends
        /// the loop before it is assigned. Fyear and MonthId come before Assesseeid and PremiseId
        /// here, unlike the TDS credit reads. A general exception sets dr to None so the loop
        /// stops, and after a declined socket retry webexception is left as the data layer call or
        /// the method start set it.
        /// </summary>
        public DataSet GetDataGSTR2Return(Int32 Fyear, Int32 MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                    ds = objDalc.GetGSTR2ReturnData(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, out webexception);
                    objDalc.GSTR1A_Close(remoteClient); 
                    break;
                }
                catch (System.Net.Sockets.SocketException exSOCK)
                {
                    dr = BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                    if (dr == DialogResult.Retry)
                    {
                        dr = DialogResult.Retry;
                    }
                    else
                    {
                        BrasatiaException.BrasatiaException.GetCommunicationFailure(this);
                    }
                }
                catch (Exception exSOCK)
                {
                    DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Retry);
            return ds;
        }
        #endregion
    }
}
