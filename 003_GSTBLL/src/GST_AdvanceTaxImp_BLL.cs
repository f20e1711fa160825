/*
 * Client-side business layer for import advance-tax records. Callers fill the public master and
 * details objects and fold them into a pending entity. That entity is appended to a list, and the
 * insert, update and by-Id delete calls serialise the list to bytes and pass it to the data layer
 * over remoteClient. Every remote call runs the same steps inside a do-while: select the database
 * named by ClientDBName, make one data-layer call, clear the node reference on remoteClient and
 * break out. Boolean methods return a default read from ConfigValues when the call fails before
 * assignment, and query methods return an empty DataSet in that case. objChildList, objChildEntity
 * and intRetVal are shared by every call on one instance.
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
    public partial class GST_AdvanceTaxImp_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException ex;
        DialogResult intRetVal;
        /// <summary>
        /// Records waiting to be sent. Insert, update and the delete-by-Id overload serialise the
        /// whole list as it stands, so everything appended on this instance goes in one byte array.
        /// </summary>
        List<EntityPChild> objChildList = new List<EntityPChild>();
        /// <summary>
        /// The record being built. The master and details are attached to it until
        /// AddAdvancetaxRecord moves it into objChildList and starts a new one.
        /// </summary>
        EntityPChild objChildEntity = new EntityPChild();
        /// <summary>
        /// Public so a form can set its fields directly before calling AddAdvanceTaxMaster.
        /// </summary>
        public GST_AdvanceTaxImpMaster Data_AdvanceTaxMaster = new GST_AdvanceTaxImpMaster();
        /// <summary>
        /// Filled by the caller one detail at a time; each AddAdvanceTaxDetails call takes the
        /// current contents and then resets it.
        /// </summary>
        public GST_AdvanceTaxImpDetails Data_AdvanceTaxDetails = new GST_AdvanceTaxImpDetails();

        /// <summary>
        /// Maps the filled master into the pending entity through EntityMapper. The master field is
        /// then given a new object, so values for the next record start from defaults and not from
        /// the previous record's entries.
        /// </summary>
        public void AddAdvanceTaxMaster()
        {
            EntityMapper.AddMsgNode(objChildEntity, Data_AdvanceTaxMaster);
            Data_AdvanceTaxMaster = new GST_AdvanceTaxImpMaster();
        }
        /// <summary>
        /// Hands the current details object to the child node that EntityIdResolver.GetChild
        /// returns for the pending entity. Repeated calls before AddAdvancetaxRecord all target
        /// that same pending entity.
        /// </summary>
        public void AddAdvanceTaxDetails()
        {
            ChildEntityAdder.AddMsgNode(EntityIdResolver.GetChild(objChildEntity), Data_AdvanceTaxDetails);
            Data_AdvanceTaxDetails = new GST_AdvanceTaxImpDetails();
        }
        /// <summary>
        /// Closes the pending record. For example, master plus two details followed by this call,
        /// and then master plus one detail followed by this call, leaves two entities in
        /// objChildList, and the next Insert serialises both.
        /// </summary>
        public void AddAdvancetaxRecord()
        {
            ListAppender.AddItem(objChildList, objChildEntity);
            objChildEntity = new EntityPChild();
        }
        /// <summary>
        /// Sends every entity in objChildList to GST_AdvanceTaxImp_DALC.InsertAdvanceTaxImport and
        /// returns that call's result.
        /// </summary>
        public bool InsertAdvanceTaxRegister(out WebtelException.WebtelException webexception)
        {
            // Default result, true when the configured value is nonzero. It is returned unchanged
            // if any exception breaks out before the data-layer call assigns bRetVal.
            bool bRetVal = (ConfigValues.GetValue(3404) != 0) ? true : false;
            // The out parameter gets a fresh object first so it is assigned on every path; a
            // completed data-layer call replaces it through its own out argument.
            webexception = new WebtelException.WebtelException();
            // Retry loop shared by every method here. A successful call breaks out at once. A
            // socket error shows a retry prompt. Any other exception shows an error dialog and
            // ends the loop.
            do
            {
                try
                {
                    // Serialising inside the try means a failure here goes to the general catch:
                    // the user sees the error dialog and the default result is returned without
                    // the database being touched.
                    byte[] objBytes = EntityListSerializer.Serialize(objChildList);
                    // The database is selected again on each pass, so a retry after a socket error
                    // starts from a fresh selection.
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImp_DALC.InsertAdvanceTaxImport(remoteClient, objBytes, out webexception);
                    // Runs only after the data-layer call returns; when that call throws, control
                    // jumps past this line.
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    // intRetVal is an instance field, so a prompt answer from one method is still
                    // there in the next call; every other path leaves the loop with break, so that
                    // value is not tested again.
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    // The prompt answer is compared with one configured value. On a match,
                    // intRetVal is replaced with another configured value, and the while condition
                    // tests that. Otherwise NetworkErrorHandler.CallApplicationClose is called
                    // and, if control comes back, the raw prompt answer is what the condition
                    // tests.
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3408))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3412);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    // The message comes from MessageCatalog by key. The dialog's answer is not
                    // used, and the method returns whatever bRetVal held.
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(7853));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3416));//end do..while
            return bRetVal;
        }// end InsertAdvanceTaxRegister
        /// <summary>
        /// Takes no record data: only remoteClient reaches
        /// GST_AdvanceTaxImp_DALC.DeleteAdvanceTaxImport, so what gets removed is decided by that
        /// call.
        /// </summary>
        public bool DeleteAdvanceTaxRegister(out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3440) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImp_DALC.DeleteAdvanceTaxImport(remoteClient, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3444))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3448);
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
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3452));//end do..while
            return bRetVal;
        }// end DeleteAdvanceTaxRegister
        /// <summary>
        /// Deletes by Id through the pending-record path. Id and the configured DeleteRow value are
        /// written into Data_AdvanceTaxMaster, the three Set helpers run, and the bytes sent are
        /// whatever objChildList holds afterwards, including records appended earlier on this
        /// instance.
        /// </summary>
        public bool DeleteAdvanceTaxRegister(long Id, out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3420) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // These assignments and the three helpers are inside the try, so a retry after
                    // a socket error runs all of them again before serialising.
                    Data_AdvanceTaxMaster._Id = Id;
                    Data_AdvanceTaxMaster.DeleteRow = ConfigValues.GetValue(3424);
                    // Order matters: the master is prepared first, then details, then references,
                    // and all of it before serialising. A helper that runs after
                    // EntityListSerializer.Serialize would not be included in the bytes that are sent.
                    SetAdvanceTaxMasterCommand();
                    SetAdvanceTaxDetailCommand();
                    SetAdvanceTaxReferenceCommand();
                    byte[] objBytes = EntityListSerializer.Serialize(objChildList);
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImp_DALC.DeleteAdvanceTaxByIdImport(remoteClient, objBytes, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3428))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3432);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(7902));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3436));//end do..while
            return bRetVal;
        }// end DeleteAdvanceTaxRegister
        /// <summary>
        /// Asks GST_AdvanceTaxImp_DALC.IfDocExistImport whether a document matches the assessee,
        /// premise, financial year, invoice Id and invoice number. Although webexception is passed
        /// by ref, it is overwritten on entry, so the caller's incoming object is discarded.
        /// </summary>
        public bool IfDocExist(long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, ref WebtelException.WebtelException webexception)
        {
            // Default answer used when a general exception ends the loop before the data-layer
            // result is assigned.
            bool bRetVal = (ConfigValues.GetValue(3456) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImp_DALC.IfDocExistImport(remoteClient, AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3460))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3464);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8000));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3468));//end do..while
            return bRetVal;
        }// end IfDocExist
        /// <summary>
        /// Returns the DataSet from GetInvoiceDataImport for one invoice. The caller gets an empty
        /// DataSet, not null, when a general exception ends the loop first.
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
                    objds = GST_AdvanceTaxImp_DALC.GetInvoiceDataImport(remoteClient, InvoiceId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3472))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3476);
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
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3480));//end do..while
            return objds;
        }// end GetInvoiceData
        /// <summary>
        /// Unlike the delete overload that takes an Id, this one passes AdvanceId straight to
        /// GST_AdvanceTaxImp_DALC.DeleteAdvanceTaxById and touches neither Data_AdvanceTaxMaster
        /// nor objChildList.
        /// </summary>
        public bool DeleteAdvanceTaxRegisterById(long AdvanceId, out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3484) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImp_DALC.DeleteAdvanceTaxById(remoteClient, AdvanceId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3488))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3492);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8021));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3496));//end do..while
            return bRetVal;
        }// end DeleteAdvanceTaxRegisterById
        /// <summary>
        /// Lists advance records for one assessee, premise, financial year and month through
        /// GetAdvancelistImport. The identifiers are doubles here, whereas IfDocExist takes them as
        /// long.
        /// </summary>
        public DataSet GetAdvanceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet objds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    objds = GST_AdvanceTaxImp_DALC.GetAdvancelistImport(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3500))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3504);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8078));
                    break;
                } // catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3508));//end do..while
            return objds;
        }// end GetAdvanceList   
        /// <summary>
        /// Sends the same serialised objChildList as the insert but calls UpdateAdvanceTaxImport.
        /// Records must therefore be built with the three Add methods before this is called.
        /// </summary>
        public bool UpdateAdvanceTaxRegister(out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3512) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] objBytes = EntityListSerializer.Serialize(objChildList);
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = GST_AdvanceTaxImp_DALC.UpdateAdvanceTaxImport(remoteClient, objBytes, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3516))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3520);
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
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3524));//end do..while
            return bRetVal;
        }// end UpdateAdvanceTaxRegister
        /// <summary>
        /// Same filters as GetAdvanceList, narrowed down by Id. The query goes through AdvanceByIdReader
        /// rather than the class's own data layer.
        /// </summary>
        public DataSet GetAdvanceById(double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref WebtelException.WebtelException webexception)
        {
            DataSet objds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    objds = AdvanceByIdReader.GetAdvanceListById(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, Id, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3528))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3532);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8156));
                    break;
                } // catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3536));//end do..while
            return objds;
        }// end GetAdvanceById
        /// <summary>
        /// Reads the month's figures through GST_ISD_DALC.GetISDCurrentData, not through
        /// GST_AdvanceTaxImp_DALC, using the same four filters as GetAdvanceList.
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
                    objds = GST_ISD_DALC.GetISDCurrentData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3540))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3544);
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
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3548));//end do..while
            return objds;
        }// end GetCurrentMonthData
        /// <summary>
        /// Year-level counterpart of GetCurrentMonthData: no MonthId, and the call goes to
        /// GST_ISD_DALC.GetISDCurrentYearData.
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
                    objds = GST_ISD_DALC.GetISDCurrentYearData(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3552))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3556);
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
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3560));//end do..while
            return objds;
        }// end GetCurrentYearData
        /// <summary>
        /// Returns whether DocUtilizationChecker.CheckImportDocInDebitOrCreditNote reports the
        /// document with this Id. The configured default is returned when a general exception ends
        /// the loop first.
        /// </summary>
        public bool IsDocUtilized(long Id, out WebtelException.WebtelException webexception)
        {
            bool bRetVal = (ConfigValues.GetValue(3564) != 0) ? true : false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool dbSelected = DatabaseSelector.SelectDatabase(remoteClient, ClientDBName);
                    bRetVal = DocUtilizationChecker.CheckImportDocInDebitOrCreditNote(remoteClient, Id, out webexception);
                    ConnectionCloser.ClearNodeReference(remoteClient);
                    break;
                } //end try   
                catch (System.Net.Sockets.SocketException sockexcp)
                {
                    intRetVal = RetryPromptService.CallExceptionHandler(this);
                    if (intRetVal == (DialogResult)ConfigValues.GetValue(3568))
                    {
                        intRetVal = (DialogResult)ConfigValues.GetValue(3572);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                }
                catch (System.Exception exp)
                {
                    DialogResult rslt = ExceptionDialog.HandleRuntimeErrors(this, exp, MessageCatalog.GetString(8222));
                    break;
                } //end catch (System.Exception exp)
            } while (intRetVal == (DialogResult)ConfigValues.GetValue(3576));//end do..while
            return bRetVal;
        }// end IsDocUtilized

    }
}
