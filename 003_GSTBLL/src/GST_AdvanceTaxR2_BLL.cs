/*
 * Client-side business layer for R2 advance-tax records, built from GST_AdvanceTaxMasterR2 and
 * GST_AdvanceTaxDetailsR2. A caller fills the master and details, folds them into a pending entity
 * and appends it to objChildList; insert and update serialise that list and send the bytes over
 * remoteClient. Most calls go to GST_AdvanceTaxImpR2_DALC, but the update goes to
 * TmpGST_AdvanceTaxImpR2_DALC. Each remote call selects the database, makes one data-layer call,
 * clears the node reference and breaks out. A socket error goes through the retry prompt, and any
 * other exception shows a catalogue message and returns the method's default. Neither delete
 * serialises the list.
 */
using System;
using System.Collections.Generic;
using GSTEntity;
using GSTDALC;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using WebtelException;
using Services;

namespace GSTBLL
{
    public partial class GST_AdvanceTaxR2_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException ex;
        DialogResult intRetVal;
        /// <summary>
        /// Entities waiting to be sent. Insert and update serialise every item added on this
        /// instance.
        /// </summary>
        List<EntityPChild> objChildList = new List<EntityPChild>();
        /// <summary>
        /// The record under construction; AddAdvancetaxRecord moves it into objChildList and
        /// replaces it.
        /// </summary>
        EntityPChild objChildEntity = new EntityPChild();
        /// <summary>
        /// Set by the caller before AddAdvanceTaxMaster, which maps it into the pending entity and
        /// then resets it.
        /// </summary>
        public GST_AdvanceTaxMasterR2 Data_AdvanceTaxMaster = new GST_AdvanceTaxMasterR2();
        public GST_AdvanceTaxDetailsR2 Data_AdvanceTaxDetails = new GST_AdvanceTaxDetailsR2();

        /// <summary>
        /// Maps the filled R2 master into objChildEntity through EntityMapper. A new master object
        /// follows, so the next record's values start from defaults.
        /// </summary>
        public void AddAdvanceTaxMaster()
        {
            EntityMapper.AddMsgNode(objChildEntity, Data_AdvanceTaxMaster);
            Data_AdvanceTaxMaster = new GST_AdvanceTaxMasterR2();
        }
        /// <summary>
        /// Attaches the current R2 details to the child node that EntityIdResolver.GetChild returns
        /// for the pending entity, then resets the field for the next detail.
        /// </summary>
        public void AddAdvanceTaxDetails()
        {
            ChildEntityAdder.AddMsgNode(EntityIdResolver.GetChild(objChildEntity), Data_AdvanceTaxDetails);
            Data_AdvanceTaxDetails = new GST_AdvanceTaxDetailsR2();
        }
        /// <summary>
        /// Closes the pending record. For example, two cycles of master, details and this call
        /// leave two entities, which the next insert or update sends together.
        /// </summary>
        public void AddAdvancetaxRecord()
        {
            ListAppender.AddItem(objChildList, objChildEntity);
            objChildEntity = new EntityPChild();
        }
        /// <summary>
        /// Serialises objChildList and passes the bytes to InsertAdvanceTaxImportR2, returning its
        /// result.
        /// </summary>
        public bool InsertAdvanceTaxRegister(out WebtelException.WebtelException webexception)
        {
            // Result kept when a general exception ends the loop before the data-layer call
            // assigns bRetVal; true when the configured value is nonzero.
            bool bRetVal = (ConfigValues.GetValue(3580) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Inside the try, so a serialisation failure shows the error dialog and
                    // returns the default without selecting the database.
                    byte[] objBytes = EntityListSerializer.Serialize(objChildList);
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImpR2_DALC.InsertAdvanceTaxImportR2(remoteClient, objBytes, out webexception);
                    // Reached only after a completed data-layer call; an exception skips it.
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    // The answer is stored in the shared intRetVal field. Every other path leaves
                    // the loop with break, so a value left there does not affect a later call.
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    // A configured prompt answer is swapped for the value the while condition
                    // tests. Any other answer calls NetworkErrorHandler.CallApplicationClose, and
                    // if control returns, the loop tests the raw answer.
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3584))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3588);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    // The catalogue key matches the one used by the import insert, so both show
                    // the same message text.
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(7853));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3592));//end do..while
            return bRetVal;
        }// end InsertAdvanceTaxRegister
        /// <summary>
        /// Only remoteClient is passed to DeleteAdvanceTaxR2Import; no Id or record data is sent,
        /// so the data-layer call decides what is removed.
        /// </summary>
        public bool DeleteAdvanceTaxRegister(out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3596) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImpR2_DALC.DeleteAdvanceTaxR2Import(remoteClient, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3600))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3604);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(7939));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3608));//end do..while
            return bRetVal;
        }// end DeleteAdvanceTaxRegister
        /// <summary>
        /// Returns invoice data from GetInvoiceDataImportR2. An empty DataSet comes back when a
        /// general exception ends the loop before assignment.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet objds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    objds = GST_AdvanceTaxImpR2_DALC.GetInvoiceDataImportR2(remoteClient, InvoiceId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3612))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3616);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(1401));
                    break;
                } // catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3620));//end do..while
            return objds;
        }// end GetInvoiceData
        /// <summary>
        /// Serialises the same pending list as the insert but sends it through
        /// TmpGST_AdvanceTaxImpR2_DALC.UpdateAdvanceTaxImportR2 instead of
        /// GST_AdvanceTaxImpR2_DALC.
        /// </summary>
        public bool UpdateAdvanceTaxRegister(out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3624) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] objBytes = EntityListSerializer.Serialize(objChildList);
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = TmpGST_AdvanceTaxImpR2_DALC.UpdateAdvanceTaxImportR2(remoteClient, objBytes, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3628))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3632);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8107));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3636));//end do..while
            return bRetVal;
        }// end UpdateAdvanceTaxRegister
        /// <summary>
        /// Lists R2 advance records filtered by assessee, premise, financial year and month.
        /// </summary>
        public DataSet GetAdvancelist(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet objds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    objds = GST_AdvanceTaxImpR2_DALC.GetAdvancelistImportR2(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3640))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3644);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8249));
                    break;
                } // catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3648));//end do..while
            return objds;
        }// end GetAdvancelist  
        /// <summary>
        /// Passes Id straight to DeleteAdvanceTaxR2ById; the pending master and objChildList are
        /// not touched.
        /// </summary>
        public bool DeleteAdvanceTaxR2ById(long Id, out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3652) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImpR2_DALC.DeleteAdvanceTaxR2ById(remoteClient, Id, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3656))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3660);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8278));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3664));//end do..while
            return bRetVal;
        }// end DeleteAdvanceTaxR2ById
        /// <summary>
        /// Month figures come from GetAdvanceTaxR2CurrentData on the R2 data layer, with the same
        /// four filters as GetAdvancelist.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet objds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    objds = GST_AdvanceTaxImpR2_DALC.GetAdvanceTaxR2CurrentData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3668))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3672);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(3145));
                    break;
                } // catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3676));//end do..while
            return objds;
        }// end GetCurrentMonthData
        /// <summary>
        /// Year-level figures for one assessee and premise; without a MonthId the query covers the
        /// whole financial year passed in Fyear.
        /// </summary>
        public DataSet GetCurrentYearData(double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet objds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    objds = GST_AdvanceTaxImpR2_DALC.GetAdvanceTaxR2CurrentYearData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3680))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3684);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8185));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3688));//end do..while
            return objds;
        }// end GetCurrentYearData

    }
}
