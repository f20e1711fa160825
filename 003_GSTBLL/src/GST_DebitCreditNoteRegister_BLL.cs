/*
 * Collects debit and credit note records in memory and forwards them to
 * GST_DebitCreditNoteRegister_DALC over remoteClient, along with many read and check calls.
 * Records are built like a master-detail form. Fill a master field and call its Add method, then
 * fill and add each detail. Call AddDebitCreditNoteRegisterRecord to move the record into the
 * pending list; _dup entries go into that same holder. InsertDebitCreditRegister uses
 * RequestSourceType to choose between batches of 500, one send of the list object, or one send of
 * a byte array. Each database method wraps one data-access call in the same connect, call, close
 * and dialog-driven retry loop.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using BrasatiaException;
using System.Net.Sockets;

namespace GSTBLL
{
    public partial class GST_DebitCreditNoteRegister_BLL : bll_UtilFunction
    {       
        private BrasatiaException.BrasatiaException webexception = null;
        /// <summary>
        /// Shared by every database method here. It is reset to None at the start of each attempt
        /// and tested by each retry loop, so only the current call's dialog answer can cause a
        /// repeat.
        /// </summary>
        private DialogResult DialogResult;
        /// <summary>
        /// Pending notes, one EntityPChild each. AddDebitCreditNoteRegisterRecord fills it, and it
        /// is read by the insert and update methods, neither of which clears it here.
        /// </summary>
        private List<EntityPChild> ParentList_GST_DebitCreditNoteRegister = null;
        /// <summary>
        /// The note being built. The master, detail and _dup Add methods all write into this one
        /// holder until the record method moves it to the list.
        /// </summary>
        private EntityPChild ParentChildListChild_GST_DebitCreditNoteRegister = null;

        /// <summary>
        /// Caller-filled entries. Each Add method hands its object on and replaces the field with a
        /// new instance.
        /// </summary>
        public GST_DebitCreditNoteMaster DataGST_DebitCreditNoteRegisterMaster;
        public GST_DebitCreditNoteDetails DataGST_DebitCreditNoteRegisterDetails;
        /// <summary>
        /// _dup counterparts, added to the same record holder through their own Add methods.
        /// </summary>
        public GST_DebitCreditNoteMaster_dup DataGST_DebitCreditNoteRegisterMaster_dup;
        public GST_DebitCreditNoteDetails_dup DataGST_DebitCreditNoteRegisterDetails_dup;


        /// <summary>
        /// Creates the empty list and holder, plus one blank instance of each of the four entry
        /// types, so every Add method can run straight away.
        /// </summary>
        public GST_DebitCreditNoteRegister_BLL()
        {
            ParentList_GST_DebitCreditNoteRegister = new List<EntityPChild>();
            ParentChildListChild_GST_DebitCreditNoteRegister = new EntityPChild();

            DataGST_DebitCreditNoteRegisterMaster = new GST_DebitCreditNoteMaster();
            DataGST_DebitCreditNoteRegisterDetails = new GST_DebitCreditNoteDetails();

            DataGST_DebitCreditNoteRegisterMaster_dup = new GST_DebitCreditNoteMaster_dup();
            DataGST_DebitCreditNoteRegisterDetails_dup = new GST_DebitCreditNoteDetails_dup();

        }


        #region Add

        /// <summary>
        /// Passes the current master and the holder to EntityPickUp.AddParentChildListParent, then
        /// swaps in a new instance so later edits to the field cannot reach the object already
        /// added.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            EntityPickUp.AddParentChildListParent(ParentChildListChild_GST_DebitCreditNoteRegister, DataGST_DebitCreditNoteRegisterMaster);
            DataGST_DebitCreditNoteRegisterMaster = new GST_DebitCreditNoteMaster();
        }

        /// <summary>
        /// Adds the current detail to the holder's child collection. Call it before
        /// AddDebitCreditNoteRegisterRecord, because that method replaces the holder.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            PickUpEntity.AddParentListChildList(ParentChildListChild_GST_DebitCreditNoteRegister.GetChild(), DataGST_DebitCreditNoteRegisterDetails);
            DataGST_DebitCreditNoteRegisterDetails = new GST_DebitCreditNoteDetails();
        }

        /// <summary>
        /// Appends the holder to the pending list and starts a new one. The list keeps the
        /// reference, so reusing the old holder would alter a record already queued.
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {
            PickUpEntity.AddParentChildList(ParentList_GST_DebitCreditNoteRegister, ParentChildListChild_GST_DebitCreditNoteRegister);

            ParentChildListChild_GST_DebitCreditNoteRegister = new EntityPChild();
        }

        /// <summary>
        /// Puts the _dup master into the same holder as the ordinary master, so one record carries
        /// both if both Add methods run before the record method.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster_dup()
        {
            EntityPickUp.AddParentChildListParent(ParentChildListChild_GST_DebitCreditNoteRegister, DataGST_DebitCreditNoteRegisterMaster_dup);
            DataGST_DebitCreditNoteRegisterMaster_dup = new GST_DebitCreditNoteMaster_dup();
        }

        /// <summary>
        /// Same pattern for _dup details, which join the holder's child collection next to any
        /// ordinary details.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails_dup()
        {
            PickUpEntity.AddParentListChildList(ParentChildListChild_GST_DebitCreditNoteRegister.GetChild(), DataGST_DebitCreditNoteRegisterDetails_dup);
            DataGST_DebitCreditNoteRegisterDetails_dup = new GST_DebitCreditNoteDetails_dup();
        }
        #endregion

        #region DataBase Transaction

        /// <summary>
        /// Returns the last data-access result. It returns false when asynchronous mode finds an
        /// empty list, or when an exception is caught before any result is set.
        /// </summary>
        public bool InsertDebitCreditRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();
            // index is kept outside the retry loop so a retry resumes after the batches already sent.
            int index = 0;

            do
            {
                try
                {
                    // Reset on every attempt, including a retry, so the loop repeats again only if
                    // the dialog answers Retry once more.
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    // RequestSourceType is compared with StringUtil.EqulsIgnoreType against the
                    // two ApplicationConstant request types; any other value falls to the
                    // byte-array branch.
                    if (StringUtil.EqulsIgnoreType(RequestSourceType, ApplicationConstant.REQUEST_TYPE_ASYNC))
                    {
                        // One connection serves every batch of this attempt and is closed only
                        // after the batch loop ends.
                        bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                        // range is the fixed batch size, and segment is recomputed on each pass to
                        // the number of records in the next batch.
                        int segment = 0;
                        int range = 500;
                        // The first batch is index / 500 rounded up, so a retry skips batches
                        // already sent. With 1200 records, batches of 500, 500 and 200 move index
                        // to 500, 1000 and 1200. If the second batch throws a socket error, index
                        // is 500, and the retry starts at i = (500 + 499) / 500 = 1. The condition
                        // compares i with the record count, not the batch count, so with two or
                        // more records the loop ends at the break below.
                        for (int i = (index + range - 1) / range; i < ParentList_GST_DebitCreditNoteRegister.Count; i++)
                        {
                            // More than 500 left gives a full batch; 1 to 500 left gives the
                            // remainder, e.g. 1200 - 2 * 500 = 200; none left breaks. The else
                            // holding the break belongs to the inner if.
                            if ((ParentList_GST_DebitCreditNoteRegister.Count - (i * range)) > range)
                                segment = range;
                            else if ((ParentList_GST_DebitCreditNoteRegister.Count - (i * range)) <= range)
                                if ((ParentList_GST_DebitCreditNoteRegister.Count - (i * range)) > 0)
                                    segment = (ParentList_GST_DebitCreditNoteRegister.Count - (i * range));
                                else
                                    break;

                            // The batch starts at index and holds segment records. The loop stops
                            // at the first batch that fails, so result and webexception describe
                            // that batch.
                            result = GST_DebitCreditNoteRegister_DALC.InsertDebitCreditRegister(remoteClient, SerializationUtil.GetList(ParentList_GST_DebitCreditNoteRegister, index, segment), out webexception);
                            if (!result)
                                break;
                            // index advances only after a batch returns true, so it always counts
                            // records whose batch call succeeded.
                            index += segment;
                        }

                        DataBaseConnectionManager.CloseConnection(remoteClient);
                    }
                    else if (StringUtil.EqulsIgnoreType(RequestSourceType, ApplicationConstant.REQUEST_TYPE_SYNC))
                    {

                        bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                        // The synchronous mode sends the whole list object in one call without
                        // batching, so a retry sends every record again.
                        result = GST_DebitCreditNoteRegister_DALC.InsertDebitCreditRegister(remoteClient, ParentList_GST_DebitCreditNoteRegister, out webexception);

                        DataBaseConnectionManager.CloseConnection(remoteClient);
                    }
                    else
                    {
                        // Serialization runs before connecting, so an exception here is caught
                        // before any connection is opened.
                        byte[] viewStateByteArray = MethodUtil.GetRequestParam<List<EntityPChild>>(ParentList_GST_DebitCreditNoteRegister);

                        bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                        result = GST_DebitCreditNoteRegister_DALC.InsertDebitCreditRegister(remoteClient, viewStateByteArray, out webexception);
                        DataBaseConnectionManager.CloseConnection(remoteClient);
                    }
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    // Yes ends the loop and any other answer calls CloseWebClient; only Retry
                    // repeats, re-entering the mode chosen above and, for batches, resuming at
                    // index.
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    // Other exceptions show CMN_BLL004 through a local variable. DialogResult
                    // stays None, so the method returns the current result without retrying.
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL004");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }

        /// <summary>
        /// Takes no key. The data-access call receives only the connection, so what is deleted is
        /// decided there. Returns false after a caught exception.
        /// </summary>
        public bool DeleteCreditDebitNoteRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();
            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;

                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    result = GST_DebitCreditNoteRegister_DALC.DeleteCreditDebitNoteRegister(remoteClient, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL010");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }



        /// <summary>
        /// The incoming ref value is overwritten before use. InvoiceId goes straight to the
        /// data-access call, and null comes back if the attempt throws before the assignment.
        /// </summary>
        public DataSet GetDrCrData(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDrCrData(remoteClient, InvoiceId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL022");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Forwards all eight filters unchanged. A caught exception shows CMN_BLL151 and leaves
        /// false, which is also a normal answer of the data-access call.
        /// </summary>
        public bool IfNoteExist(Int64 NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, int noteFyear, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    result = GST_DebitCreditNoteRegister_DALC.IfNoteExist(remoteClient, NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, noteFyear, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL151");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }

        /// <summary>
        /// Deletes by NoteId alone. The returned flag is the data-access result, or false after a
        /// caught exception.
        /// </summary>
        public bool DeleteNoteById(Int64 NoteId, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    result = GST_DebitCreditNoteRegister_DALC.DeleteNoteById(remoteClient, NoteId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL150");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }

        /// <summary>
        /// Monthly read by AssesseeId, PremiseId, Fyear and MonthId. CMN_BLL018 is shared with
        /// GetDrCrListByNoteNum and both consolidated invoice lists, so that code alone does not
        /// show which method failed.
        /// </summary>
        public DataSet GetDrCrList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDrCrList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL018");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Adds NoteNum to the monthly filters and forwards it unchanged.
        /// </summary>
        public DataSet GetDrCrListByNoteNum(double AssesseeId, double PremiseId, int Fyear, int MonthId, string NoteNum, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDrCrListByNoteNum(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, NoteNum, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL018");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Year-only variant: no MonthId is passed, and CMN_BLL024 is shown on failure.
        /// </summary>
        public DataSet GetDrCrListYearly(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDrCrListYearly(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL024");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Same arguments as GetDrCrListYearly, but it calls a different data-access method and
        /// reports CMN_BLL023.
        /// </summary>
        public DataSet GetDbCrList(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDbCrList(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL023");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Serializes the pending list to a byte array and sends it as one update. The list is not
        /// cleared here, so the same records stay queued for the next insert or update.
        /// </summary>
        public bool UpdateDebitCreditRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    byte[] viewStateByteArray = MethodUtil.GetRequestParam<List<EntityPChild>>(ParentList_GST_DebitCreditNoteRegister);

                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                    result = GST_DebitCreditNoteRegister_DALC.UpdateDebitCreditRegister(remoteClient, viewStateByteArray, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL021");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }



        /// <summary>
        /// Monthly read of the _dup data. webexception is out here, so callers need not initialize
        /// it.
        /// </summary>
        public DataSet GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDrCrData_dup(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL025");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Monthly read that reports CMN_BLL019 on failure and returns null if the attempt throws.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL019");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// The data-access result is passed through DataSetConversion.GetDataSet before being
        /// stored. If either call throws, source stays null and CMN_BLL018 is shown.
        /// </summary>
        public DataSet GetInvoiceListConsolidate(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = DataSetConversion.GetDataSet(GST_DebitCreditNoteRegister_DALC.GetInvoiceListConsolidate(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception));
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL018");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// noteid defaults to 0 and is forwarded after webexception. InvFyear and InvMonth are
        /// passed separately from Fyear and MonthId.
        /// </summary>
        public DataSet GetDataByNoteNum(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, Int64 noteid = 0)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDataByNoteNum(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, out webexception, noteid);                  
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL022");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Returns the data-access flag for the note number and type, with noteId forwarded
        /// unchanged; false comes back after a caught exception.
        /// </summary>
        public bool IsNoteNumExistAmmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, string NtType, long noteId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    result = GST_DebitCreditNoteRegister_DALC.IsNoteNumExistAmmended(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, NtType, noteId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL022");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }

        /// <summary>
        /// Same conversion step as GetInvoiceListConsolidate, applied to the amended list.
        /// </summary>
        public DataSet GetInvoiceListConsolidateAmended(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = DataSetConversion.GetDataSet(GST_DebitCreditNoteRegister_DALC.GetInvoiceListConsolidateAmended(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception));
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL018");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// noteid and Org_noteid both default to 0 and are forwarded in that order after
        /// webexception.
        /// </summary>
        public DataSet GetDataByNoteNumAmended(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, Int64 noteid = 0, Int64 Org_noteid = 0)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDataByNoteNumAmended(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, out webexception, noteid, Org_noteid);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL022");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }        

        /// <summary>
        /// Year-only amended list. Like the other readers, it returns null when an exception stops
        /// the attempt.
        /// </summary>
        public DataSet GetDataAmmendedListYearly(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_DebitCreditNoteRegister_DALC.GetDataAmmendedListYearly(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL022");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }
        #endregion
    }
}
