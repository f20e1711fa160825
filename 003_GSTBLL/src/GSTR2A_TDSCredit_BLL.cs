/*
 * Builds GSTR2A TDS credit records in memory and sends them through objDalc for insert or update.
 * It also reads TDS credit data for an assessee, premise, Fyear and month from the database named
 * by ClientDBName. A caller fills DataEntGSTR2A_TDSCredit, binds it as the parent of ObjEPC, then
 * appends ObjEPC to lstEPC; Insert and Update each serialize the whole list with EnToByte, and
 * records get only a parent binding here. Each database method opens the client database, makes
 * one call and closes it, repeating while the user answers Retry to a socket-error dialog, while a
 * general exception sets dr to None and ends the loop.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using System.Data.SqlClient;
using System.Data;
using GSTEntity;
using GSTDALC.GSTR1;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GSTR2A_TDSCredit_BLL : bll_UtilFunction
    {
        #region  "TDS Credit"

        private BrasatiaException.BrasatiaException ex;
       
        /// <summary>
        /// Answer from the last socket-error dialog and the loop condition in every method here; it
        /// is not reset at the start of an attempt, but both exception handlers set it and success
        /// leaves through break.
        /// </summary>
        private DialogResult dr;
        /// <summary>
        /// Working record, public so callers can reach it; AddObjEPC_TolstEPC moves it into lstEPC
        /// and puts a new empty record in its place.
        /// </summary>
        public GSTEntity.EntityPChild ObjEPC;
        /// <summary>
        /// Pending records; nothing here clears the list, so Insert and Update both send every
        /// record added since construction.
        /// </summary>
        private List<GSTEntity.EntityPChild> lstEPC;
        /// <summary>
        /// Entity the caller fills before binding; it is replaced by a new instance after each
        /// bind.
        /// </summary>
        public GSTEntity.GSTR2A_TDSCredit DataEntGSTR2A_TDSCredit;

        public GSTR2A_TDSCredit_BLL()
        {
            lstEPC = new List<GSTEntity.EntityPChild>();//Step 1
            ObjEPC = new GSTEntity.EntityPChild();//Step 1
            DataEntGSTR2A_TDSCredit = new GSTEntity.GSTR2A_TDSCredit();
        }

        // Step 2
        public void AddDataEntGSTR2A_TDSCredit_ToObjEPC_Parent()
        {
            // Binds the filled entity as the parent of the working record.
            BindDataToParent(ObjEPC, DataEntGSTR2A_TDSCredit);
            // A new entity is assigned so the next values do not go to the one just bound.
            DataEntGSTR2A_TDSCredit = new GSTEntity.GSTR2A_TDSCredit();
        }

        // Step 3
        public void AddObjEPC_TolstEPC()
        {
            // After this the record belongs to lstEPC; the field then points to a new record, so
            // later binds do not reach the one in the list.
            AddObjectToList(lstEPC, ObjEPC);//Step 4
            ObjEPC = new EntityPChild();//Step 1
        }

        /// <summary>
        /// Returns the data layer's insert result, or false when an exception ends the loop; the
        /// list is serialized again on each retry.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] s = lstEPC.EnToByte();
                    bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                    retval = objDalc.InsertGSTR2A_TDSCredit(remoteClient, s, out webexception);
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
                        BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                    }
                }
                catch (Exception exSOCK)
                {
                    DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Retry);
            return retval;
        }

        /// <summary>
        /// Sends the same lstEPC as Insert to UpdateGSTR2A_TDSCredit, with the same retry loop;
        /// since neither method clears the list, an Update after an Insert sends the inserted
        /// records too.
        /// </summary>
        public bool Update(out BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] s = this.lstEPC.EnToByte();
                    bool Open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                    retval = objDalc.UpdateGSTR2A_TDSCredit(remoteClient, s, out webexception);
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
                        BrasatiaException.BrasatiaException.SocketErrorMessage(this);
                    }
                }
                catch (Exception exSOCK)
                {
                    DialogResult result = BrasatiaException.BrasatiaException.UnhandledException(this, exSOCK, this.RequestId);
                    dr = DialogResult.None;
                }
            }
            while (dr == DialogResult.Retry);
            return retval;
        }

        /// <summary>
        /// Returns the DataSet for the given AssesseeId, PremiseId, Fyear and Monthid, or an empty
        /// DataSet when an exception ends the loop before assignment; the ref webexception is
        /// replaced at once, so its incoming value is not read.
        /// </summary>
        public DataSet GetGSTR2A_TDSCreditData(double AssesseeId, double PremiseId, Int32 Fyear, Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                    ds = objDalc.GetGSTR2A_TDSCreditData(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, out webexception);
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
                        // The failure object is not stored, so webexception keeps what the data
                        // layer call or the method start last gave it.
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

        /// <summary>
        /// Works like GetGSTR2A_TDSCreditData but calls GetGSTR2A_TDSCreditDataForCompare in the
        /// data layer, with the same empty-DataSet result when an exception ends the loop.
        /// </summary>
        public DataSet GetGSTR2A_TDSCreditDataForCompare(double AssesseeId, double PremiseId, Int32 Fyear, Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool open = objDalc.OpenWithClientDBName(remoteClient, ClientDBName);
                    ds = objDalc.GetGSTR2A_TDSCreditDataForCompare(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, out webexception);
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
