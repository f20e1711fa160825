/*
 * Collects GST_advanceadment records into a pending list, inserts them through
 * GST_advanceadment_DALC, and reads the current month's data for an assessee and premise.
 * DataGST_advanceadment is attached to ObjEPC by AddGst_advanceadment, AddadvanceadmentRecord
 * queues ObjEPC, and Insertadvanceadment serializes and sends the queue. Both data methods open
 * the connection on remoteClient, call the data layer once, close it, and loop only while the
 * shared Check field holds DialogResult.Retry.
 */
using System;
using BrasatiaException;
using System.Windows.Forms;
using System.Net.Sockets;

using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;


namespace GSTBLL
{
    public partial class GST_advanceadment_BLL : bll_UtilFunction
    {
        #region Variable Declratation

        BrasatiaException.BrasatiaException Webexception;
        /// <summary>
        /// Shared loop condition; every path that continues assigns it first, so a value from an
        /// earlier call does not restart a loop.
        /// </summary>
        DialogResult Check;
        /// <summary>
        /// Pending records for Insertadvanceadment. They are appended by AddadvanceadmentRecord and
        /// cleared after a successful insert.
        /// </summary>
        List<EntityPChild> lstEPC ;
        /// <summary>
        /// Not public, so code outside the class fills it through AddGst_advanceadment and queues
        /// it through AddadvanceadmentRecord.
        /// </summary>
        EntityPChild ObjEPC ;
        public GST_advanceadment DataGST_advanceadment;

        #endregion

        #region  Constructor
        public GST_advanceadment_BLL()
        {
            lstEPC= new List<EntityPChild>();
            ObjEPC= new EntityPChild();
             DataGST_advanceadment= new GST_advanceadment();
        }
        #endregion

        #region AddAdvancetax_recieve_slave
        public void AddGst_advanceadment()
        {
            // The replacement entity comes from GetGST_advanceadmentStruct, not a constructor, so
            // its starting values are whatever that data-layer method returns.
            EntityPChild.DataObjCP_Parent(ObjEPC, DataGST_advanceadment); DataGST_advanceadment = GST_advanceadment_DALC.GetGST_advanceadmentStruct();
        }
        #endregion

        public void AddadvanceadmentRecord()
        {
            // Queues the current record and starts a new one; only queued records reach
            // Insertadvanceadment.
            CollectionOfEntityPChild.AddDataTolstEPC(lstEPC, ObjEPC); ObjEPC = new EntityPChild();
        }
        #region Insertadvance_recieve
        public Boolean Insertadvanceadment(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean response = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialized inside the try, so a Retry pass sends the list as it then stands.
                    byte[] EntityByteObjectOCPChild = CollectionOfEntityPChild.GetAllEntityPChildByte(lstEPC);
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // The error detail is returned through the out parameter.
                    response = GST_advanceadment_DALC.Insertadvanceadment_DALC(remoteClient, EntityByteObjectOCPChild, out webexception);
                    // A failed insert leaves the records queued for the next attempt.
                    if (response)
                    {
                        lstEPC.Clear();
                    }
                    this.CloseConnection(remoteClient);

                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    // OK ends the insert at once with response false.
                    if (Check == DialogResult.OK)
                    {
                        break;
                    }
                    else
                    {
                      eventhandler();
                    }
                    continue;
                }
                catch (Exception eobj)
                {
                    Check = Execption(eobj, "GST_advanceadment_BLL--Insertadvanceadment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return response;
        }

        #endregion
        #region 
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, Int32 Fyear, Int32 MonthId, out BrasatiaException.BrasatiaException webexception)
        {
           
            // Returned empty if no pass gets a result from the data call.
            DataSet dataset = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    bool issucceeded = this.OpenConnection(remoteClient, ClientDBName);

                    dataset = GST_advanceadment_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);

                    this.CloseConnection(remoteClient);

                    break;
                }
                catch (SocketException)
                {
                    // OK becomes Cancel so the read stops; other answers run eventhandler, and
                    // only Retry repeats the read.
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        Check = DialogResult.Cancel;
                    }
                    else
                    {
                        eventhandler();
                    }

                    continue;
                }
                catch (Exception ecs)
                {
                    // The error label comes from bllStrings. The answer, OK, is kept in Check,
                    // as in Insertadvanceadment, so the loop ends.
                    Check = Execption(ecs, bllStrings.GST_advanceadment_BLL);   continue;
                }
            }
            while (Check == DialogResult.Retry);
            return dataset;

        }
        #endregion

    }

}
