/*
 * Stages B2CSA rows on the client and exchanges them with the server through the shared db
 * accessor. A caller fills DataGST_1B2CSA and calls AddGST_1B2CSA, which passes it with the
 * pending EntityPChild to entity.ConvertToEntity. The caller then calls AddB2CSARecord to append
 * that child to B2CSAList, and repeating the pair builds up the list. InsertGST_1B2CSARegister
 * serializes the whole list and sends it, and GetCurrentMonthData reads rows for one assessee,
 * premise, year and month. Both server calls run inside a do-while loop driven by the _result
 * field, which repeats an attempt only when the user agrees to retry after a socket failure.
 */
using System;
using System.Collections.Generic;
using GSTEntity;
using GSTDALC;
using WebtelException;
using System.Net.Sockets;
using System.Windows.Forms;
using System.Data;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_1B2CSA_BLL : bll_UtilFunction
    {
        #region Exception
        // WebtelException 
        WebtelException.WebtelException _Wexp;
        /// <summary>
        /// Shared by both server methods. Every catch block assigns it before the loop condition is
        /// tested, so a value left over from an earlier call cannot cause an extra pass.
        /// </summary>
        DialogResult _result; 
        #endregion

        #region Private Variables
        /// <summary>
        /// Rows waiting for the next insert. This class only appends to the list, so each insert
        /// sends every row added since construction, including rows already sent.
        /// </summary>
        public List<EntityPChild> B2CSAList;
        /// <summary>
        /// The child currently being built. AddB2CSARecord queues this exact instance and then
        /// swaps in a new one, so later edits cannot reach the queued row.
        /// </summary>
        EntityPChild ObjEPC;
        public GSTEntity.GST_1B2CSA DataGST_1B2CSA;
        #endregion

        #region Constructor

        public GST_1B2CSA_BLL()
        {
            B2CSAList = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_1B2CSA = new GSTEntity.GST_1B2CSA();
        } 
        #endregion


        /// <summary>
        /// Call this before AddB2CSARecord for each row; calling it second would queue a child that
        /// has not yet been passed to ConvertToEntity. The header is then replaced, so the next row
        /// starts from a fresh object instead of the one already handed over.
        /// </summary>
        public void AddGST_1B2CSA()
        {
            entity.ConvertToEntity(ObjEPC, DataGST_1B2CSA);
            DataGST_1B2CSA = new GST_1B2CSA();
        }

        public void AddB2CSARecord()
        {
            General.AddObjectToGenericList(B2CSAList, ObjEPC);
            ObjEPC = new EntityPChild();
        }

        /// <summary>
        /// Sends the queued list in one call and returns the server's bool. Returns false when a
        /// non-socket exception occurs or when the user declines to retry a socket failure.
        /// </summary>
        public bool InsertGST_1B2CSARegister(out WebtelException.WebtelException webexception)
        {
            bool b = false;
            // An out parameter must be assigned on every path, including the ones where the server
            // call throws, so a fresh instance is set before the loop.
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    byte[] ByteData;                    
                    // The entire list is converted into a byte array before any connection is set
                    // up. An empty list is not rejected here and is still sent.
                    binaryformat.DesirializeObjectToByteArray(B2CSAList, out ByteData);
                    setProperties(remoteClient, ClientDBName);
                    b = db.DA_InsertGST_1B2CSARegister(remoteClient, ByteData, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    // A Yes answer is turned into Retry so the while condition repeats the whole
                    // attempt, including setProperties. Any other answer goes to
                    // SocketErrorReport, and the loop then ends unless that answer was itself
                    // Retry.
                    if (_result == DialogResult.Yes)
                    {
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    // None ends the loop and leaves b at false.
                    _result = DialogResult.None;
                }

            } while (_result == DialogResult.Retry);
            return b;
        }
        /// <summary>
        /// OutDS starts as a new instance, so a failed call returns an empty DataSet rather than
        /// null.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
             DataSet OutDS = new DataSet();
             webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    setProperties(remoteClient, ClientDBName);
                    OutDS = db.DA_GetB2CSAData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    DisposeData(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    _result = exp.SocketAlert(this);
                    if (_result == DialogResult.Yes)
                    {                       
                        _result = DialogResult.Retry;
                    }
                    else
                    {
                        exp.SocketErrorReport(this);
                    }
                }
                catch (Exception exp1)
                {
                    DialogResult result = exp.CommonException(this, exp1, consException);
                    _result = DialogResult.None;
                }
            } while (_result == DialogResult.Retry);

            return OutDS;
        }
    }
}
