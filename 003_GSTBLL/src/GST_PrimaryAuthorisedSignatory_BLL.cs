/*
 * Stages primary authorised signatory entities into parent-child wrappers, collects them in a list
 * and passes that list to the data access layer for insert; it also deletes records by assessee
 * and premise id. Callers fill DataEntGST_PrimaryAuthorisedSignatory, call
 * AddDataEntGST_PrimaryAuthorisedSignatory_ToObjEPC_Parent, then AddObjEPC_TolstEPC, repeating per
 * record before calling Insert. Both data methods open the client database, call the DALC, close
 * the connection and repeat the pass only while the shared dlgResult field is OK.
 */
using System;
using System.Collections.Generic;
using WebtelException;
using System.Windows.Forms;
using GSTEntity;


namespace GSTBLL
{
 public partial class GST_PrimaryAuthorisedSignatory_BLL : bll_UtilFunction   
    {
        #region Data Members

        WebtelException.WebtelException objWebtelException;
        DialogResult dlgResult;
        #endregion

        public EntityPChild ObjEPC;

        /// <summary>
        /// Holds every staged wrapper until an Insert call succeeds and clears it, so a failed
        /// insert keeps the records for a later call.
        /// </summary>
        List<EntityPChild> lstEPC;

        public GST_PrimaryAuthorisedSignatory DataEntGST_PrimaryAuthorisedSignatory;
        
        public GST_PrimaryAuthorisedSignatory_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_PrimaryAuthorisedSignatory = new GST_PrimaryAuthorisedSignatory();
            
        }

        public void AddDataEntGST_PrimaryAuthorisedSignatory_ToObjEPC_Parent()
        {
            // The current entity is handed to the wrapper and the field is replaced, so values set
            // for the next record cannot change the one already staged.
            ObjEPC.EntityParent = DataEntGST_PrimaryAuthorisedSignatory;
            DataEntGST_PrimaryAuthorisedSignatory = new GST_PrimaryAuthorisedSignatory();
        }
       
        public void AddObjEPC_TolstEPC()
        {
            // The wrapper is added by reference and then replaced for the same reason, keeping
            // each list entry independent.
            lstEPC.Add(ObjEPC);
            ObjEPC = new EntityPChild();
        }

        
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool insupd = false;
            webexception = new WebtelException.WebtelException(); //out parameter

            do
            {
                try
                {
                    byte[] SmartConnStr = GetSmartConnStr();
                    Boolean oDBOpen = ConnOpen(bll_UtilFunction.ClientDBName);

                    // The whole staged list is sent in one call, and the DALC's exception object
                    // replaces the one created above.
                    insupd = DALC.GST_PrimaryAuthorisedSignatory_DALC.Insert(SmartConnStr, lstEPC, out webexception);
                    if (insupd)
                    {
                        // The list is cleared only when the DALC reports success.
                        lstEPC.Clear();
                    }
                    ConnClose();
                    // Leaves the retry loop after a pass that raised no exception, whether insupd
                    // is true or false.
                    break;

                }
                
                catch (System.Net.Sockets.SocketException soexcept)
                {
                    dlgResult = soexcept.WebtelEx(this);
                    if (dlgResult == DialogResult.Retry)
                    {
                        // Retry is turned into OK because the loop condition tests only for OK;
                        // any other answer shows the client message instead.
                        dlgResult = DialogResult.OK;
                    }
                    else
                        ClientExceptionMessage(this);
                }
                catch (Exception exCA)
                {
                    // dlgResult is reset here so that this error ends the loop regardless of the
                    // value left by an earlier pass.
                    DialogResult diares = exCA.NonWebtelEx(this, StrECMsg);
                    dlgResult = DialogResult.Cancel;

                }

            } while (dlgResult == DialogResult.OK);


            return insupd;
        }

        public bool DeleteByAsseseeIdPremiseId(double AsseesseID, double PremiseID, out WebtelException.WebtelException webexception)
        {
            bool delresult = false;
            webexception = new WebtelException.WebtelException(); //out parameter

            do
            {
                try
                {
                    byte[] SmartConnStr = GetSmartConnStr();
                    Boolean oDBOpen = ConnOpen(bll_UtilFunction.ClientDBName);

                    // Removes rows matching both ids; the result is returned as reported by the
                    // DALC.
                    delresult = DALC.GST_PrimaryAuthorisedSignatory_DALC.DeleteByAsseseeIdPremiseId(SmartConnStr, AsseesseID, PremiseID, out webexception);
                    ConnClose();
                    break;

                }

                catch (System.Net.Sockets.SocketException soexcept)
                {
                   
                    dlgResult = soexcept.WebtelEx(this);
                    if (dlgResult == DialogResult.Retry)
                    {
                        dlgResult = DialogResult.OK;
                    }
                    else
                        ClientExceptionMessage(this);
                }
                catch (Exception exCA)
                {
                    DialogResult diares = exCA.NonWebtelEx(this, StrECMsg);
                    dlgResult = DialogResult.Cancel;

                }

            } while (dlgResult == DialogResult.OK);


            return delresult;
        }
        

    }
}
